' Part of the terminal unit performance view model, covering humidity inputs, cooling coil sizing
' and fan box settings. Humidity fields stay consistent: whichever of dew point, relative humidity
' or wet bulb was entered is read, with return air temperature as dry bulb, and the other two are
' written back. Coil sizing builds an input set from the chosen sizing method, runs a water coil
' calculator for one case size and stores the results in CCalcResults, which
' PopulateCCoilPanelFromCalcs copies back into the panel. The fan box part loads motor and return
' filter tables once into the shared dataset and tracks the selected filter. From these it derives
' default fan flow, minimum fan flow and downstream static pressure, which adds the coil air
' pressure drop from slot 1 when the cooling panel is shown.
Imports CalsaVio.PsychroLib
Imports System.Configuration
Imports System.Text
Imports CalsaVio.UtilityFunctions
Imports System.Data.OleDb
Imports System.Windows
Imports System.Windows.Data
Imports System.Windows.Input
Imports System.ComponentModel
Imports System.Collections.ObjectModel
Imports GalaSoft.MvvmLight
Imports GalaSoft.MvvmLight.Messaging
Imports SpreadsheetGear
Imports CalsaVio.Globals
Imports CalsaVio.Calculators

Partial Public Class TUPerformanceViewModel
    Inherits ViewModelBase
    Implements IDataErrorInfo, IScheduleItem, ITerminalItem, IMessageReceiver

#Region "Misc Methods"

    'used by Dewpoint, RelHumidity, Wetbulb, and Drybulb to calculate and store the other values
    Public Sub Calculate_HumidityParams(ByVal inputParam As String)
        ' Nothing is computed when the cooling coil panel is hidden, while a previous pass is
        ' still writing values (the flag is cleared around those writes), or in heat mode.
        If CoolCoilPanelVisibility <> Visibility.Visible Then Return
        If Me.CanCalculateHumidity = False Then Exit Sub
        If CC_HeatMode = True Then Exit Sub

        Dim ds As Psychrometrics
        Dim psyVal As PsychroLib.PsychrometricValue
        Dim selectedUnits As UnitSystem
        'retrieve units preference from Defaults table
        If gCurrentProject.Defaults IsNot Nothing Then
            If gCurrentProject.Defaults.IsMetric Then
                selectedUnits = UnitSystem.SI
            Else
                selectedUnits = UnitSystem.IP
            End If
        End If
        ds = New Psychrometrics(selectedUnits)
        Dim Pressure As Double
        ' Pressure comes from the project altitude using the standard atmosphere, so every branch
        ' below works at the same altitude-corrected pressure.
        Pressure = ds.GetStandardAtmPressure(gCurrentProject.Defaults.Altitude)

        Dim Dewpoint As Double = 0
        Dim RelHum As Double = -1
        Dim WetBulb As Double = 0
        Dim DryBulb As Double = 0

        ' Double.TryParse leaves 0 in the target when a field is blank or unparsable, so such
        ' temperatures fail the greater-than-zero checks below; zero or negative temperatures are
        ' likewise treated as not entered.
        Call Double.TryParse(_Dewpoint, Dewpoint)
        Call Double.TryParse(_CC_CoilEAT_WB, WetBulb)
        ' Relative humidity is a percentage on screen and a fraction for the library, e.g. 45
        ' becomes 0.45; results are scaled back by 100 and rounded to one decimal, so 0.4567 shows
        ' as 45.7.
        If Double.TryParse(_RelHumidity, RelHum) Then
            RelHum = RelHum / 100
        End If

        Call Double.TryParse(_ReturnAirTemp, DryBulb)

        Try
            ' The branch is chosen by the field the user just edited; that field is the input and
            ' only the other two are written.
            If inputParam = "DEWPOINT" AndAlso DryBulb > 0 AndAlso Dewpoint > 0 Then
                psyVal = ds.CalcPsychrometricsFromTDewPoint(DryBulb, Dewpoint, Pressure)
                ' The flag is cleared before assigning so any re-entry through the property
                ' setters stops at the guard above instead of recalculating from half-updated
                ' values; it is restored once all writes are done.
                Me.CanCalculateHumidity = False
                ' Midpoint values round away from zero, so 12.25 becomes 12.3 rather than the
                ' banker's-rounding result 12.2.
                Me.RelHumidity = Math.Round(psyVal.RelHum * 100, 1, MidpointRounding.AwayFromZero).ToString
                Me.CC_CoilEAT_WB = Math.Round(psyVal.TWetBulb, 1, MidpointRounding.AwayFromZero).ToString
                Me.CanCalculateHumidity = True
            ElseIf inputParam = "RELHUMIDITY" AndAlso DryBulb > 0 AndAlso RelHum <> -1 Then
                psyVal = ds.CalcPsychrometricsFromRelHum(DryBulb, RelHum, Pressure)
                Me.CanCalculateHumidity = False
                Me.Dewpoint = Math.Round(psyVal.TDewPoint, 1, MidpointRounding.AwayFromZero).ToString
                Me.CC_CoilEAT_WB = Math.Round(psyVal.TWetBulb, 1, MidpointRounding.AwayFromZero).ToString
                Me.CanCalculateHumidity = True
            ElseIf inputParam = "WETBULB" AndAlso DryBulb > 0 AndAlso WetBulb > 0 Then
                psyVal = ds.CalcPsychrometricsFromTWetBulb(DryBulb, WetBulb, Pressure)
                Me.CanCalculateHumidity = False
                Me.Dewpoint = Math.Round(psyVal.TDewPoint, 1, MidpointRounding.AwayFromZero).ToString
                Me.RelHumidity = Math.Round(psyVal.RelHum * 100, 1, MidpointRounding.AwayFromZero).ToString
                Me.CanCalculateHumidity = True
            ElseIf inputParam = "DRYBULB" AndAlso DryBulb > 0 Then
                Me.CanCalculateHumidity = False
                If Dewpoint > 0 Then
                    'use dewpoint
                    psyVal = ds.CalcPsychrometricsFromTDewPoint(DryBulb, Dewpoint, Pressure)
                    Me.RelHumidity = Math.Round(psyVal.RelHum * 100, 1, MidpointRounding.AwayFromZero).ToString
                    Me.CC_CoilEAT_WB = Math.Round(psyVal.TWetBulb, 1, MidpointRounding.AwayFromZero).ToString
                ElseIf RelHum <> -1 Then
                    'use RelHum
                    psyVal = ds.CalcPsychrometricsFromRelHum(DryBulb, RelHum, Pressure)
                    Me.Dewpoint = Math.Round(psyVal.TDewPoint, 1, MidpointRounding.AwayFromZero).ToString
                    Me.CC_CoilEAT_WB = Math.Round(psyVal.TWetBulb, 1, MidpointRounding.AwayFromZero).ToString
                ElseIf WetBulb > 0 Then
                    'use WetBulb
                    psyVal = ds.CalcPsychrometricsFromTWetBulb(DryBulb, WetBulb, Pressure)
                    Me.Dewpoint = Math.Round(psyVal.TDewPoint, 1, MidpointRounding.AwayFromZero).ToString
                    Me.RelHumidity = Math.Round(psyVal.RelHum * 100, 1, MidpointRounding.AwayFromZero).ToString
                End If
                Me.CanCalculateHumidity = True
            End If
        Catch ex As Exception
            'just need to catch exception, if any.  Dont want it to get to the user because these displayed values will validated in RunValidations() before calculations
        End Try
    End Sub

#End Region

#Region "CC Panel Sizing Calculations"

    ''' <summary>
    ''' Runs one coil calculation for the given case size within the time limit and reports whether
    ''' a result collection came back. CCMethod decides which single target goes into the inputs:
    ''' fluid flow for GPM, leaving air temperature for LAT, leaving fluid temperature for LWT, or
    ''' capacity for any method starting with MBH; the other targets stay zero.
    ''' </summary>
    Public Function DoSelectedCCoilMethod(ByVal strSize As String, ByVal timeout As TimeSpan) As Boolean
        Dim retval As Boolean = False
        Dim obj As WaterCoilCalculations = Nothing
        Dim FluidFlowTarget As Double = 0
        Dim CoilLFT As Decimal
        Dim CoilLAT As Decimal
        Dim HWCapacity As Double = 0
        Dim Airflow As Integer

        ' Return Nothing in a Boolean function yields False, so missing fields, an empty size, an
        ' unknown method or zero airflow all report failure without calculating.
        If CheckRequiredFields() = False Then
            Return Nothing
        End If

        If String.IsNullOrEmpty(strSize) Then
            Return Nothing
        End If

        Dim sMethod As String = SafeGet(CCMethod, "").ToUpper
        Select Case sMethod
            Case "GPM"
                ' A zero flow target is replaced by 0.1 so the GPM method always has a positive
                ' flow to size against.
                If Me.CC_WaterFlow = 0 Then
                    FluidFlowTarget = 0.1
                Else
                    FluidFlowTarget = Me.CC_WaterFlow
                End If
            Case "LAT"
                CoilLAT = Convert.ToDecimal(CC_CoilLAT)
            Case "LWT"
                CoilLFT = CC_LFT
            Case Else
                If sMethod.StartsWith("MBH") Then
                    ' Capacity entered in kW is converted to MBH for the calculators;
                    ' PopulateCCoilPanelFromCalcs converts back the other way.
                    If IsCCapacityKW Then
                        HWCapacity = Calculators.Convert_KWtoMBH(CCapacity)
                    Else
                        HWCapacity = CDbl(CCapacity)
                    End If
                Else
                    Return Nothing
                End If
        End Select
        ' CC_CoilAirflow is refreshed first so the airflow read next reflects current unit
        ' settings; a blank or unparsable value parses to 0 and ends the call.
        Call SetCoolCoilAirflow()
        Integer.TryParse(CC_CoilAirflow, Airflow)
        If Airflow <= 0 Then
            Return Nothing
        End If

        Try
            Dim inputs As New HWCalcInputs
            inputs.FluidFlow = FluidFlowTarget
            inputs.CoilLAT = CoilLAT
            inputs.LeavingFluidTemp = CoilLFT
            inputs.HWCapacity = HWCapacity
            inputs.NumberOfRows = CC_NbrRows
            ' The same airflow is passed as both the maximum and the coil airflow.
            inputs.MaxAirflow = Airflow
            inputs.CoilAirflow = Airflow
            inputs.CoilEAT = SafeGetDbl(ReturnAirTemp, 0)
            inputs.FluidType = CC_FluidType
            inputs.EnteringFluidTemp = CC_EFT
            inputs.PctGlycol = CC_PctGlycol
            inputs.ModelName = FloModel
            inputs.ModelType = ModelType
            inputs.CaseSize = strSize
            ' Altitude is converted to imperial units when needed, so the calculators receive it
            ' in one unit system regardless of project units.
            inputs.Altitude = ConvertIfNeeded(gCurrentProject.Defaults.Altitude, "AltitudeToImperial")
            inputs.TimeLimit = timeout
            inputs.IsHeating = False
            inputs.IsDebugMode = EnablePerfLogging

            ' Heat mode selects the hot water calculator and the heating fluid limits; otherwise
            ' the cooling calculator and the CC_ prefixed limits from the project defaults are
            ' used.
            If CC_HeatMode = True Then
                inputs.MaxFluidFlow = gCurrentProject.Defaults.MaxFluidFlow
                inputs.MaxFluidPD = gCurrentProject.Defaults.MaxFluidPD
                obj = New HWCoilCalculations(inputs)
            Else
                inputs.MaxFluidFlow = gCurrentProject.Defaults.CC_MaxFluidFlow
                inputs.MaxFluidPD = gCurrentProject.Defaults.CC_MaxFluidPD
                obj = New CCoilCalculations(inputs)
            End If

            ' Results, the timeout flag in slot 1 and the status message are stored on the view
            ' model for the panel and for PopulateCCoilPanelFromCalcs.
            CCalcResults = obj.Calculate()
            Me.CoilCalcTimeout(1) = obj.bExceededTimeout
            Me.WaterCoilStatusMessage = obj.CalculationMessage
            If Not CCalcResults Is Nothing Then
                retval = True
            End If
        Catch ex As Exception
            ' Errors are traced and passed to HandleException, and retval stays False.
            ProgramTracer.TraceOut("TUPerformanceViewModel DoSelectedCCoilMethod, error in HWCalculations")
            HandleException(ex, False, True, "TUPerformanceViewModel DoSelectedCCMethod, error in HWCalculations:  " & ex.Message)
        End Try

        Return retval

    End Function

    ''' <summary>
    ''' Resets CCalcResults, sizes the coil for the current hot water coil size under
    ''' RowCalcTimeLimit, and returns True only when at least one result was produced. The cursor in
    ''' effect on entry is saved, the wait cursor is shown during the calculation, and the saved
    ''' cursor is put back afterwards.
    ''' </summary>
    Public Function DoCCoil_Calculations() As Boolean
        Dim wait As Cursor = Mouse.OverrideCursor
        Mouse.OverrideCursor = Cursors.Wait

        Dim bResult As Boolean = False
        ' Starting from an empty collection means a stale result from an earlier run cannot make
        ' bResult True.
        CCalcResults = New ObservableCollection(Of CoilCalcResults)

        Dim timeout As Integer = RowCalcTimeLimit
        Dim sCoilSize As String = ""

        sCoilSize = GetHWCoilSize()
        CalculateCCoilPanelUsingTimeLimit(sCoilSize, timeout)
        bResult = CCalcResults IsNot Nothing AndAlso CCalcResults.Count > 0

        Mouse.OverrideCursor = wait
        Return bResult

    End Function

    ''' <summary>
    ''' Copies one calculation result into slot 1 of the panel arrays and the coil fields, returning
    ''' False and changing nothing for a null item. The case on CCMethod writes back only the
    ''' quantities that were outputs of that method, so the user's own target is kept: GPM keeps the
    ''' flow, LAT the leaving air temperature, LWT the leaving fluid temperature, and the three MBH
    ''' methods the capacity.
    ''' </summary>
    Private Function PopulateCCoilPanelFromCalcs(ByVal item As CoilCalcResults) As Boolean
        Dim bDataExists As Boolean = False
        If Not item Is Nothing Then
            bDataExists = True
            Me.AirPD(1) = item.APD
            Me.FluidPD(1) = item.WPD
            Me.Nbr_Circuits(1) = item.NbrCircuits.ToString
            Me.CC_NbrRows = item.NbrCoilRows.ToString
            Dim hwcapacity As Double = 0
            ' Result capacity is in MBH and is converted to kW when the panel shows capacity in
            ' kW.
            If IsCCapacityKW Then
                hwcapacity = Calculators.Convert_MBHtoKW(item.MBH)
            Else
                hwcapacity = item.MBH
            End If
            Select Case SafeGet(CCMethod, "").ToUpper
                Case "GPM"
                    Me.CCapacity = hwcapacity
                    Me.CC_CoilLAT = item.LAT
                    Me.CC_LFT = item.LWT
                Case "LAT"
                    Me.CC_WaterFlow = item.FluidFlow
                    Me.CCapacity = hwcapacity
                    Me.CC_LFT = item.LWT
                Case "LWT"
                    Me.CC_WaterFlow = item.FluidFlow
                    Me.CCapacity = hwcapacity
                    Me.CC_CoilLAT = item.LAT
                Case "MBH"
                    Me.CC_WaterFlow = item.FluidFlow
                    Me.CC_CoilLAT = item.LAT
                    Me.CC_LFT = item.LWT
                Case "MBH/GPM"
                    Me.CC_WaterFlow = item.FluidFlow
                    Me.CC_CoilLAT = item.LAT
                    Me.CC_LFT = item.LWT
                Case "MBH/WPD"
                    Me.CC_WaterFlow = item.FluidFlow
                    Me.CC_CoilLAT = item.LAT
                    Me.CC_LFT = item.LWT
            End Select
            Me.CC_ConnDia = item.FluidConnDiameter
            Me.CC_AirFaceVelocity = CDbl(item.AirFaceVelocity)
            Me.CC_FluidTubeVelocity = CDbl(item.FluidTubeVelocity)
            RecalculateSoundData()
        End If
        Return bDataExists
    End Function
    
#End Region

#Region "Fanbox Panel"

    ''' <summary>
    ''' Populates the property values from a collection of design options using the FLO configuration definition as the mapping.
    ''' </summary>
    Public Sub SetPropertiesFromGenericOptions(ByVal sFLOConfigDefinition As String, ByVal sGenOptions As String, ByVal dr As DataRow)
        ' Options and definition entries are both split on '/' and paired by position; for
        ' definition FLOMODEL/CC_HEATMODE and options X/True, SetProperty receives (FLOMODEL, X)
        ' then (CC_HEATMODE, True). Extra entries on the longer side are ignored.
        If String.IsNullOrEmpty(sFLOConfigDefinition) OrElse String.IsNullOrEmpty(sGenOptions) Then Return
        Dim sOptions() As String = sGenOptions.Split("/"c)
        Dim sProperties() As String = sFLOConfigDefinition.Split("/"c)
        For iOption = 0 To Math.Min(sOptions.Length, sProperties.Length) - 1
            Me.SetProperty(sProperties(iOption), sOptions(iOption))
        Next
    End Sub

    'public get on property set -- returns string for reading from table or from screen
    Public Function GetGenericOptionsString(ByVal sFLOConfigDefinition As String) As String
        ' Builds the reverse of SetPropertiesFromGenericOptions: one value per definition entry,
        ' joined by '/', with no separator before the first. Unknown entries contribute empty
        ' strings, so FLOMODEL/FOO/CC_HEATMODE gives model//False and positions stay aligned.
        Dim rtnStr As String = ""
        Dim sProperties() As String = sFLOConfigDefinition.Split("/"c)
        Dim bAddSeparator As Boolean = True
        For iProp = 0 To sProperties.Length - 1
            If Not bAddSeparator Then rtnStr &= "/"
            bAddSeparator = False
            rtnStr &= Me.GetProperty(sProperties(iProp))
        Next
        Return rtnStr
    End Function


    ''' <summary>
    ''' sets the property value that corresponds to the FLOConfigDefinition entry.
    ''' Any properites in the definition that are NOT implemented by this screen are ignored
    ''' </summary>
    Public Sub SetProperty(ByVal sProperty As String, ByVal sCode As String)
        ' Names are matched case-insensitively; only CC_HEATMODE changes state here, and
        ' conversion errors are swallowed so one bad code does not stop the remaining options.
        If String.IsNullOrEmpty(sProperty) Then Exit Sub

        Try
            Select Case sProperty.ToUpper
                Case "FLOMODEL"
                Case "CC_HEATMODE"
                    Me.CC_HeatMode = SafeGetBln(sCode, False)
            End Select
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' returns the property value that corresponds to the FLOConfigDefinition entry.
    ''' Any properites in the definition that are NOT implemented by this screen should be returned as a blank string
    ''' </summary>
    Public Function GetProperty(ByVal sProperty As String) As String
        ' Matching is case-insensitive; CC_HEATMODE returns the Boolean in its string form, True
        ' or False.
        If String.IsNullOrEmpty(sProperty) Then
            Return String.Empty
        End If
        Select Case sProperty.ToUpper
            Case "FLOMODEL"
                Return Me.FloModel
            Case "CC_HEATMODE"  'Note: All of these properties apply to ***BOTH*** the CC and HC
                Return Me.CC_HeatMode
            Case "INSULATIONID"
                Return Me.InsulationID
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Looks up one saved option by name using the FloConfigDefinition of the model currently
    ''' selected in ModelsViewSource. It returns an empty string when the view is not valid, the
    ''' name is absent or the saved string has too few entries.
    ''' </summary>
    Public Function ReadSavedProperty(ByVal strSavedOptions, ByVal sProperty) As Object
        Dim rtnStr As String = String.Empty
        If Not IsValidViewSource(ModelsViewSource, True) Then
            Return rtnStr
        End If

        Dim arrDefinitions() As String = SafeGet(ModelsViewSource.View.CurrentItem("FloConfigDefinition"), "").Split("/"c)
        Dim arrValues() As String = SafeGet(strSavedOptions, "").Split("/"c)
        Dim iIndex As Integer = -1
        ' The loop does not stop at a match, so if a name repeats in the definition the last
        ' position wins. Example: definition FLOMODEL/CC_HEATMODE/INSULATIONID with saved A/True/X
        ' gives True for cc_heatmode.
        For idx As Integer = 0 To arrDefinitions.Length - 1
            If arrDefinitions(idx).ToUpper = sProperty.ToUpper Then
                iIndex = idx
            End If
        Next idx
        'use index in mfg option to look up corresponding code in manufacturer option codes
        If iIndex >= 0 AndAlso iIndex < arrValues.Length Then
            Try
                rtnStr = arrValues(iIndex)
            Catch ex As Exception
                'dont want to throw error if value cannot be parsed corectly
            End Try
        End If

        Return rtnStr
    End Function

    ''' <summary>
    ''' Fills the fan box panel with starting values. GetFanBoxData runs first because it creates
    ''' the filter and motor view sources that the following steps use.
    ''' </summary>
    Public Sub SetFBPanelDefaults()
        GetFanBoxData()
        Me.ReturnAirTemp = ConvertIfNeeded(gCurrentProject.Defaults.ReturnAirTemp, "FarenheitToCelsius").ToString
        Me.TUFanReturnFilterViewSource.View.MoveCurrentToFirst()

        Me.FanFlowRange_Symbol = Me.Airflow_Symbol
        Freq60Checked = True            'default frequency to 60Hz
        AreAllFBFieldsValid = True      'This is to show the InValidDataMessage until some actual data values are selected.
        ' Fan flow changes are allowed only for the moment the default is assigned, then locked
        ' again.
        If String.IsNullOrEmpty(Me.FanFlowRange) = False Then
            FanFlowChangeAllowed = True
            If FanFlowChangeAllowed Then Me.FanFlow = GetDefaultFanFlow().ToString
            FanFlowChangeAllowed = False
        End If
        SetFanMotorVoltageFromECVoltage(Me.SelectedECVoltPhase)
        SetHPandMotorFLAfromUnitSize(Me.SelectedUnitSize)
        RaisePropertyChanged("FanFlow")
        Me.FanChartButtonVisibility = Visibility.Visible
        If CanCreateChart() Then
            Me.FanChartButtonEnabled = True
        Else
            Me.FanChartButtonEnabled = False
        End If
        Me.FanHPVisibility = Visibility.Visible
    End Sub

    ''' <summary>
    ''' Series models show the series fan flow field and any other model type shows the parallel
    ''' field; both are collapsed when the panel is hidden, and the chart button follows the panel
    ''' visibility.
    ''' </summary>
    Private Sub FBPanelVisibility_Changed()
        Dim tstModeltype As String = Globals.SafeGet(ModelType, "")

        If FBPanelVisibility = Visibility.Visible Then
            If tstModeltype.Contains("SERIES") Then
                FanFlowSeriesVisibility = Visibility.Visible
                FanFlowParVisibility = Visibility.Collapsed
            Else
                FanFlowSeriesVisibility = Visibility.Collapsed
                FanFlowParVisibility = Visibility.Visible
            End If
        Else
            FanFlowSeriesVisibility = Visibility.Collapsed
            FanFlowParVisibility = Visibility.Collapsed
        End If

        Me.FanChartButtonVisibility = Me._FBPanelVisibility

        RaisePropertyChanged("FanFlowParVisibility")
        RaisePropertyChanged("FanFlowSeriesVisibility")
    End Sub

    ''' <summary>
    ''' The motor FLA table is filled and its view source created only on the first call; later
    ''' calls just make sure the view has a current row. The supply voltage and horsepower tables
    ''' are rebuilt on each call, sorted ascending.
    ''' </summary>
    Public Sub GetFanBoxData()
        DisplayFilterTypes()

        If TUFanMotorFLAViewSource Is Nothing Then
            Dim TUMotorFLATableAdapter = New TUDataDataSetTableAdapters.TUMotorFLATableAdapter
            TUMotorFLATableAdapter.Fill(Me.TUDataDataSet.TUMotorFLA)
            Me.TUFanMotorFLAViewSource = New CollectionViewSource()
            Me.TUFanMotorFLAViewSource.Source = TUDataDataSet.TUMotorFLA
            Me.TUFanMotorFLAViewSource.View.MoveCurrentToFirst()
        ElseIf TUFanMotorFLAViewSource.View.CurrentItem Is Nothing Then
            TUFanMotorFLAViewSource.View.MoveCurrentToFirst()
        End If

        SupplyMotorDataTable = New DataTable
        Dim sSortOrder As String = "SupplyMotorVoltage ASC"
        SupplyMotorDataTable = Globals.FilterAndCopyToTable(Me.TUDataDataSet.TUVoltPhase, "SupplyMotorVoltage", Nothing, _
                                          sSortOrder, _
                                          True)
        HP_DataTable = New DataTable
        sSortOrder = "Horsepower ASC"
        HP_DataTable = Globals.FilterAndCopyToTable(Me.TUDataDataSet.TUMotorFLA.CopyToDataTable, _
                                   "Horsepower", Nothing, _
                                   sSortOrder, _
                                   True)

    End Sub

    Private Sub DisplayFilterTypes()
        ' Tables are filled from the database only while empty, so repeated calls reuse loaded
        ' rows.
        If Me.TUDataDataSet.TUReturnFilterArea.Rows.Count = 0 Then
            Dim adapter = New TUDataDataSetTableAdapters.TUReturnFilterAreaTableAdapter
            adapter.Fill(Me.TUDataDataSet.TUReturnFilterArea)
        End If
        If Me.TUDataDataSet.TUReturnFilter.Rows.Count = 0 Then
            Dim adapter = New TUDataDataSetTableAdapters.TUReturnFilterTableAdapter
            adapter.Fill(Me.TUDataDataSet.TUReturnFilter)
        End If

        If TUFanReturnFilterViewSource Is Nothing Then
            Me.TUFanReturnFilterViewSource = New CollectionViewSource
            Me.TUFanReturnFilterViewSource.Source = TUDataDataSet.TUReturnFilter
            ' The current-changed handler is attached once, when the view source is created;
            ' ReturnFilter_Selected is also called directly so the first filter is applied even if
            ' moving to the first row raises no change event.
            AddHandler TUFanReturnFilterViewSource.View.CurrentChanged, Sub()
                                                                            ReturnFilter_Selected()
                                                                        End Sub
            Me.TUFanReturnFilterViewSource.View.MoveCurrentToFirst()
            ReturnFilter_Selected()
        ElseIf TUFanReturnFilterViewSource.View.CurrentItem Is Nothing Then
            TUFanReturnFilterViewSource.View.MoveCurrentToFirst()
        End If
    End Sub

    ''' <summary>
    ''' Records the filter name of the current row and then recomputes the fan flow range.
    ''' </summary>
    Private Sub ReturnFilter_Selected()
        If IsValidViewSource(TUFanReturnFilterViewSource, True) Then
            Me.SelectedFanFilter = TUFanReturnFilterViewSource.View.CurrentItem("Filter")
        End If
        SetFanFlowRange()
    End Sub

    ''' <summary>
    ''' Total downstream static pressure is the selected downstream pressure plus the filter drop,
    ''' plus the coil air pressure drop in slot 1 when the cooling coil panel is visible, rounded to
    ''' three decimals. Example: 0.25 + 0.105 + 0.3 gives 0.655.
    ''' </summary>
    Private Sub RecalcFanDownStaticPressure()
        Me.FilterDownstreamSP = CalcFilterDSPressure()
        Me.TotalFanDownstreamSP = SafeGetDbl(SelectedDownstreamSP, 0) + Me.FilterDownstreamSP
        If CoolCoilPanelVisibility = Visibility.Visible Then
            Me.TotalFanDownstreamSP += CDbl(AirPD(1))
        End If
        Me.TotalFanDownstreamSP = Math.Round(Me.TotalFanDownstreamSP, 3, MidpointRounding.AwayFromZero)

    End Sub

    ''' <summary>
    ''' Filter pressure drop is C times velocity to the power n, with C and n taken from the
    ''' selected filter row. Returns 0 when the filter view is not valid or the filter is blank or
    ''' NONE.
    ''' </summary>
    Private Function CalcFilterDSPressure() As Double
        Dim retval As Double = 0
        If IsValidViewSource(TUFanReturnFilterViewSource, True) = False Then Return retval
        If String.IsNullOrEmpty(SelectedFanFilter) OrElse SelectedFanFilter.ToUpper = "NONE" Then Return retval

        Dim nomairflow As Double = 0
        Dim vel As Double = 0
        Dim filterArea As Double = 0
        Dim constantImp As Double
        Dim expImp As Double
        Dim filterFlag As Boolean = False

        If String.IsNullOrEmpty(ModelType) = False Then
            Dim lookupfiltArea As String = String.Empty
            ' Series models, DOAS excluded, pass fan flow minus minimum airflow through the filter
            ' and look up the area by unit size; parallel models pass the full fan flow and look
            ' up the area by casing size.
            If ModelType.ToUpper.Contains("SERIES") And Not ModelType.ToUpper.Contains("DOAS") Then
                nomairflow = SafeGetInt(FanFlow, 0) - SafeGetInt(SelectedMinAirFlow, 0)
                lookupfiltArea = String.Format("[ModelCode] ='{0}' AND [Size] = '{1}'", FloModel, UnitSizeCode)
                filterFlag = True
            ElseIf ModelType.ToUpper.Contains("PARALLEL") Then
                nomairflow = SafeGetInt(FanFlow, 0)
                lookupfiltArea = String.Format("[ModelCode] ='{0}' AND [Size] = '{1}'", FloModel, Me.SelectedCasingSize)
                filterFlag = True
            ElseIf ModelType.ToUpper.Contains("DOAS") Then
                filterFlag = False
            End If
            ' A model type that is DOAS or matches no branch uses the coil face velocity instead
            ' of an area lookup; a series or parallel unit with no positive filter airflow or no
            ' matching area row gets 0.
            If filterFlag AndAlso nomairflow > 0 Then
                If Not lookupfiltArea = String.Empty Then
                    Dim filterAreaRows() As DataRow = New DataRow() {}
                    filterAreaRows = Me.TUDataDataSet.TUReturnFilterArea.Select(lookupfiltArea)
                    If filterAreaRows.Length > 0 Then
                        filterArea = SafeGetDbl(filterAreaRows(0)("FilterArea"), 0)
                    End If
                End If

                ' Example: fan flow 1000 minus minimum 400 leaves 600; over an area of 2.0 that is
                ' a velocity of 300. With C 0.0001 and n 1.5 the drop is 0.0001 times 5196.2,
                ' which rounds to 0.520 below.
                If filterArea > 0 Then
                    vel = nomairflow / filterArea
                    constantImp = SafeGetDbl(TUFanReturnFilterViewSource.View.CurrentItem("ConstantImp"), 0)
                    expImp = SafeGetDbl(TUFanReturnFilterViewSource.View.CurrentItem("ExponentImp"), 0)
                    retval = constantImp * (vel ^ expImp)
                End If
            ElseIf Not filterFlag AndAlso Me.CC_AirFaceVelocity > 0 Then
                vel = Me.CC_AirFaceVelocity
                constantImp = SafeGetDbl(TUFanReturnFilterViewSource.View.CurrentItem("ConstantImp"), 0)
                expImp = SafeGetDbl(TUFanReturnFilterViewSource.View.CurrentItem("ExponentImp"), 0)
                retval = constantImp * (vel ^ expImp)
            End If
        End If

        retval = CDec(Decimal.Round(retval, 3, MidpointRounding.AwayFromZero))

        Return retval
    End Function

    ''' <summary>
    ''' For SERIES models, default fanflow is zero
    ''' For PARALLEL models, default fanflow = the project's parallel fan percent of Max Airflow and is within the FanflowRange
    ''' </summary>
    Private Function GetDefaultFanFlow() As Integer
        Dim retval As Integer = 0
        If String.IsNullOrEmpty(ModelType) Then Return 0
        Dim sModelType As String = ModelType.ToUpper
        If sModelType.Contains("SERIES") Then
            retval = 0
        ElseIf sModelType.Contains("PARALLEL") Then
            ' The parallel default is the project percentage of the selected max airflow, e.g. 40
            ' percent of 1500 is 600.
            retval = Math.Round(gCurrentProject.Defaults.ParallelFanPercent * SafeGetInt(Me.SelectedMaxAirFlow, 0) / 100, 0)
        End If

        If retval < 0 Then Return retval
        If String.IsNullOrEmpty(Me.FanFlowRange) Then Return retval

        ' The range is read as min-max with spaces removed, e.g. '700 - 1200', with which 600 is
        ' raised to 700. Series models start at 0 and are likewise raised to the range minimum
        ' whenever a two-part range is present; any other shape leaves the value unclamped.
        Dim arrFanFlow() As String = Me.FanFlowRange.Replace(" ", "").Split("-"c)
        If arrFanFlow.Length <> 2 Then Return retval
        Dim minFanFlow As Integer = SafeGetInt(arrFanFlow(0), 0)
        Dim maxFanFlow As Integer = SafeGetInt(arrFanFlow(1), 0)

        If retval < minFanFlow Then
            retval = minFanFlow
        ElseIf retval > maxFanFlow Then
            retval = maxFanFlow
        End If

        Return retval

    End Function

    ''' <summary>
    ''' For electric heat, minimum fan flow is 70 times the rated kW (converted from MBH if needed),
    ''' rounded. Series units use it directly, parallel units subtract the current fan flow, and
    ''' either is held at or above the first range entry. Example: 5 kW gives 350; with fan flow 200
    ''' a parallel unit gets 150, raised to 300 if the range starts at 300. Other coils return the
    ''' range start.
    ''' </summary>
    Public Function GetMinFanFlow(ByVal arrFanRange As ArrayList) As Integer
        Dim dblMinFanFlow As Integer = 0
        Const dblMinHeatSlope As Double = 70 'TD_A

        If Me.SelectedCoil.ToUpper.StartsWith("ELEC") Then
            Dim elecMinFan As Double = 0
            Dim dCapacityKW As Double
            If Me.IsECapacityMBH = True Then
                dCapacityKW = Calculators.Convert_MBHtoKW(CDbl(ECapacity))
                elecMinFan = dblMinHeatSlope * dCapacityKW  'TD/A * kWrated: the inverse slope and rated capacity are used
            Else
                elecMinFan = dblMinHeatSlope * CDbl(ECapacity)  'TD/A * kWrated: the inverse slope and rated capacity are used
            End If
            elecMinFan = Math.Round(elecMinFan, 0)
            If Me.ModelType.ToUpper.Contains("SERIES") Then
                dblMinFanFlow = elecMinFan
            ElseIf Me.ModelType.ToUpper.Contains("PARALLEL") Then
                dblMinFanFlow = elecMinFan - SafeGetInt(FanFlow, 0)
            End If
            dblMinFanFlow = Math.Max(dblMinFanFlow, arrFanRange(0))
        Else
            dblMinFanFlow = arrFanRange(0)
        End If

        Return dblMinFanFlow
    End Function

    ''' <summary>
    ''' Builds a DataTable select filter: model code by substring match, casing size compared
    ''' unquoted as a number, unit size and voltage as quoted strings. A blank unit size or voltage
    ''' returns an empty array without querying.
    ''' </summary>
    Private Function GetMotorFLARows(ByVal dt As DataTable, ByVal sUnitSize As String, ByVal sFanVoltage As String, ByVal sCasing As String) As DataRow()
        Dim drs() As DataRow = New DataRow() {}
        If String.IsNullOrEmpty(sUnitSize) Then Return drs
        If String.IsNullOrEmpty(sFanVoltage) Then Return drs
        Dim sFilter As New StringBuilder
        sFilter.Append("[ModelCode] LIKE '%" & Me.FloModel & "%' AND [CasingSize] = " & sCasing)
        sFilter.Append(" AND [UnitSize] = '" & sUnitSize & "'")
        sFilter.Append(" AND [SupplyMotorVoltage] = '" & sFanVoltage & "'")
        drs = UtilityFunctions.SafeGetRows(dt, sFilter.ToString)


        Return drs
    End Function

#End Region

End Class
