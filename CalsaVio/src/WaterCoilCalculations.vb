Imports System.Collections.ObjectModel

''' <summary>
''' Holds the coil physics shared by every selection method. The energy-balance functions are
''' Overridable and return zero or Nothing here.
''' </summary>
Public Class WaterCoilCalculations
    Inherits ViewModelBase

    ''' <summary>
    ''' Only one instance is kept at a time; the GetFluidProperties functions clear the list before
    ''' adding.
    ''' </summary>
    Public Class FluidProperties
        '- Structure to hold fluid properties data
        Public dblKF As Double                 'Thermal conductivity of fluid, BTU/hr-ft-degF
        Public dblVISCF As Double              'Absolute viscosity of fluid,lbm/ft-hr
        Public dblDENSFL As Double             'Density of fluid,lbm/ft3
        Public dblCPF As Double                'Specific heat of fluid, BTU / lbm -degF
        Public dblPrandtl As Double
    End Class

    Public Class ReynoldsNbrValues
        '- Structure to hold ReynoldsNbrValues table data
        Public dblMFR As Double         'Mass flow rate of fluid, lbm/hr
        Public dblVFL As Double         'Volumetric flow rate, ft3 / sec
        Public dblMVEL As Double        'Velocity of fluid, lbm/ft2-hr
        Public dblRE As Double          'Reynolds Number
    End Class

    ''' <summary>
    ''' Unlike the other lists, entries accumulate, and readers use the last one.
    ''' </summary>
    Public Class FinThermalResistance
        '- Structure to hold FinThermalResistance table data
        Public dblRF As Double           '(Fin thermal resistance) * Aprimary_net, ft2-hr-degF / BTU
        Public dblFINEFF As Double       'Fin Efficiency, %
        Public dblNU As Double           '(Fin efficiency * Anet_fin + Anet_primary) / (Anet_fin + Anet_primary), %
    End Class

    Public Enum LogLevel
        NONE = 0
        BASIC = 1
        VERBOSE = 2
    End Enum

#Region " Properties "

    Public dblCapacity As Double                 'Total Capacity (Btuh)
    Public dblCAPD As Double                      'Air Pressure Drop
    Public dblCFPD As Double                     'Circulated Fluid Pressure Drop, ft hd (FT WH)
    Public dcCLAT As Decimal                     'Leaving Air Temperature (F) 
    Public dblDENSA As Double
    Public dblFA As Double
    Public dblWaterGPM As Double                 'Tempered Water Flow, gpm
    Public dblJW As Double
    Public dblK As Double                       'Total thermal resistance
    Public dblRA As Double                       'Air thermal resistance
    Public dblRW As Double
    Public dcCEAT As Decimal                     'Coil Entering Air Temp
    Public dcCEFT As Decimal                     'Coil Entering Fluid Temp           
    Public dcCLFT As Decimal                     'Coil Leaving Fluid Temp
    Public dcMinEnergyBalance As Decimal
    Public dcMaxEnergyBalance As Decimal
    Public dblMaxGPM As Double
    ''' <summary>
    ''' The searches start from their own 0.01 literal rather than reading this field.
    ''' </summary>
    Public dblMinGPM As Double = 0.01
    Public dblMaxCFPD As Double
    Public dblMaxAPD As Double
    Public dblTempGPM As Double
    Public iAltitude As Int32
    Public iPctGlyVol As Int32
    Public iIndex As Int32 = 0
    Public iMaxAirflow As Int32
    Public iNc As Int32
    Public iNROW As Int32
    Public iCoilAirFlow As Int32
    Public strCSZ As String
    Public strFluidType As String                'FluidType substring
    Public strModel As String                    'Model Series Name
    Public strModelType As String                'Model Type Cooling and Perimeter Heating
    ''' <summary>
    ''' Fractional tolerance: 0.001 means ±0.1% around an energy balance of 1.
    ''' </summary>
    Public ToleranceEBalance As Double            'Tolerance percentage on energy balance 
    Public AirFaceVelocity As Double
    Public FluidTubeVelocity As Double
    Public IsHeating As Boolean
    Public DebugMode As Boolean = False
    Public CurrentLogLevel As WaterCoilCalculations.LogLevel
    Public CalculationMessage As String
    Public RowCalcTimeLimit As TimeSpan
    Protected TotalCalcTimer As Stopwatch
    Protected RowCalcTimer As Stopwatch
    Public bExceededTimeout As Boolean

    Public bIncreaseWhenUnderMin As Boolean = False
    Public bDecreaseWhenUnderMin As Boolean = False

    Public bGPMMethod As Boolean = False
    Public bLATMethod As Boolean = False
    Public bLWTMethod As Boolean = False
    Public bMBHMethod As Boolean = False

    Public lstFluidProperties As List(Of FluidProperties)
    Public lstReynoldsNbrValues As List(Of ReynoldsNbrValues)
    Public lstFinThermalResistance As List(Of FinThermalResistance)
    ''' <summary>
    ''' Coefficient rows by Reynolds band: index 0 below 2100, 1 below 10000, 2 at or above 10000.
    ''' Index 3 is allocated but left Nothing.
    ''' </summary>
    Public lstHeatXferFactors As Double()()

    Public HWCalcResults As ObservableCollection(Of CoilCalcResults)

    Public Shared drHW_DataRows As TUDataDataSet.TUCoil_ParamsRow()
    ''' <summary>
    ''' The For Each loops in this class assign each coil row here, so after a calculation it holds
    ''' the last row processed.
    ''' </summary>
    Public Shared drHW_Data As TUDataDataSet.TUCoil_ParamsRow
    Protected _TUDataDataSet As TUDataDataSet

    Public Sub New()
    End Sub

    Public Sub New(inputs As HWCalcInputs)
        '- Set ViewModel Calculation Properties 
        dblWaterGPM = inputs.FluidFlow
        dcCLAT = inputs.CoilLAT
        'Rounding equality comes from original code.
        dcCLFT = Math.Round(inputs.LeavingFluidTemp, 1)
        dblCapacity = inputs.HWCapacity
        ' TryParse leaves iNROW at 0 when the text is not a number. GetHW_DataRow then applies no
        ' row filter.
        Integer.TryParse(inputs.NumberOfRows, iNROW)
        iMaxAirflow = inputs.MaxAirflow
        dcCEAT = inputs.CoilEAT
        strFluidType = inputs.FluidType
        dcCEFT = inputs.EnteringFluidTemp
        iPctGlyVol = inputs.PctGlycol
        strModel = inputs.ModelName
        strModelType = inputs.ModelType
        strCSZ = inputs.CaseSize
        iCoilAirFlow = inputs.CoilAirflow
        dblMaxGPM = inputs.MaxFluidFlow
        dblMaxCFPD = inputs.MaxFluidPD
        iAltitude = inputs.Altitude
        RowCalcTimeLimit = inputs.TimeLimit
        TotalCalcTimer = New Stopwatch()
        RowCalcTimer = New Stopwatch()
        bExceededTimeout = False

        AirFaceVelocity = 0
        FluidTubeVelocity = 0

        IsHeating = inputs.IsHeating

        DebugMode = inputs.IsDebugMode
        ' The air pressure drop limit is fixed here and is not taken from the inputs.
        dblMaxAPD = 0.25
        If (DebugMode = True) Then _
            CurrentLogLevel = LogLevel.VERBOSE Else CurrentLogLevel = LogLevel.NONE
        CalculationMessage = String.Empty

        ' The method is chosen in priority order: a positive fluid flow first, then leaving air
        ' temperature, then leaving fluid temperature, then capacity. If none is positive, every
        ' method flag stays False and the searches fall back to GetEnergyBalance.
        If (dblWaterGPM > 0) Then
            bGPMMethod = True
            bIncreaseWhenUnderMin = True
        Else
            'if GPM increased to get our target, then we are done and accepting whatever is the lowest GPM...
            bIncreaseWhenUnderMin = True
            If (dcCLAT > 0) Then
                bLATMethod = True
            ElseIf (dcCLFT > 0) Then
                bLWTMethod = True
                ' Under the LWT method only the decrease flag is set, and the increase flag set
                ' just above is cleared.
                bIncreaseWhenUnderMin = False 'when LWT is the constraint, can only decrease GPM beyond the first result....
                bDecreaseWhenUnderMin = True
            ElseIf (dblCapacity > 0) Then
                bMBHMethod = True
            End If 'a lack of constraint... we don't know what to do... GPM method?
        End If
        lstFluidProperties = New List(Of FluidProperties)()
        HWCalcResults = New ObservableCollection(Of CoilCalcResults)()
        lstReynoldsNbrValues = New List(Of ReynoldsNbrValues)()
        lstFinThermalResistance = New List(Of FinThermalResistance)()
        FillHeatTransferFactors()
        ToleranceEBalance = 0.001
        ' With the 0.001 tolerance, the accepted energy-balance band is 0.999 to 1.001.
        dcMinEnergyBalance = Decimal.Round((1 - CDec(ToleranceEBalance)), 4)
        dcMaxEnergyBalance = Decimal.Round((1 + CDec(ToleranceEBalance)), 4)
    End Sub

    Public Function GetRowCalcTime() As Double
        ' Whole seconds, using Math.Round's default to-even rounding: 1,499 ms gives 1, and 2,500
        ' ms gives 2.
        Return Math.Round(RowCalcTimer.ElapsedMilliseconds / 1000, 0)
    End Function

    Public Function ContinueRowCalculations() As Boolean
        ' Compares only the current row's timer. A zero RowCalcTimeLimit makes this return False
        ' at once, so the incremental search skips its loop.
        If (RowCalcTimer.Elapsed < RowCalcTimeLimit) Then
            Return True
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' Calculate performance characteristics of various tube coil specifications selected by the user
    ''' </summary>
    ''' <returns>Performance results for each tube configuration in a given row</returns>
    Public Function Calculate() As ObservableCollection(Of CoilCalcResults)
        TotalCalcTimer.Restart()
        If (bGPMMethod = True) Then
            HWCalcResults = CalculateGPM_Method(dblWaterGPM, DebugMode)
        Else
            HWCalcResults = CalculateOtherMethods_Incremental()
        End If
        TotalCalcTimer.Stop()

        ' With no results, the timeout flag is set when the last row's timer had reached the
        ' limit. The timer is stopped at that point, so its elapsed time is the last row's total.
        If (HWCalcResults.Count = 0) Then
            If Not ContinueRowCalculations() Then
                bExceededTimeout = True
            End If
        ElseIf (HWCalcResults.Count = 1) Then
            'auto select the single item returned
            HWCalcResults.Item(0).Selected = True
        End If
        Return HWCalcResults
    End Function

    ''' <summary>
    ''' Calculate performance characteristics of various tube coil specifications selected by the user
    ''' </summary>
    ''' <returns>(output) Performance results for each tube configuration in a given row</returns>
    Public Function CalculateGPM_Method(ByVal dblGPM As Double, ByVal bDebug As Boolean) As ObservableCollection(Of CoilCalcResults)
        drHW_DataRows = GetHW_DataRow(iNROW)

        Dim strA As String = ""
        If (bDebug = True) Then
            strA = "=== CalculateGPM_Method():" & vbCrLf
            strA += "dblGPM=" & dblGPM & ", drHW_DataRows.Length=" & drHW_DataRows.Length & vbCrLf
            ProgramTracer.TraceOut(strA)
        End If

        For Each drHW_Data In drHW_DataRows
            RowCalcTimer.Restart()
            If (bDebug = True) Then
                strA = "========= NEW ROW ==========" & vbCrLf
                strA += "NRow=" & drHW_Data("NROW") & vbCrLf
                ProgramTracer.TraceOut(strA)
            End If
            Dim dblCEFTK As Double = 0
            Dim dcEGLYM As Decimal = 0
            Dim dcPGLYM As Decimal = 0

            'Get equivalent pure viscosity of ethylene and propylene glycol fluids

            dblCEFTK = (CType(dcCEFT, Double) + 459.67) * (5 / 9)

            Try
                ' A fluid type other than WTR, EG or PG leaves lstFluidProperties as it was, so
                ' the later steps use whatever properties were computed last.
                If (strFluidType = "WTR") Then
                    lstFluidProperties = GetFluidPropertiesWTR(dblCEFTK)
                ElseIf (strFluidType = "EG") Then
                    ' Turns volume percent into a weighted fraction from 0 to 1. For example, 30%
                    ' gives 33.456 / (33.456 + 70) ≈ 0.3234. 0% gives 0 and 100% gives 1.
                    dcEGLYM = iPctGlyVol * 1.1152 / (iPctGlyVol * 1.1152 + (100 - iPctGlyVol) * 1)
                    lstFluidProperties = GetFluidPropertiesEG(dblCEFTK, dcEGLYM)
                ElseIf (strFluidType = "PG") Then
                    ' Same weighting with 1.04385 for propylene glycol; for example, 30% gives
                    ' 31.3155 / 101.3155 ≈ 0.3091.
                    dcPGLYM = iPctGlyVol * 1.04385 / (iPctGlyVol * 1.04385 + (100 - iPctGlyVol) * 1)
                    lstFluidProperties = GetFluidPropertiesPG(dblCEFTK, dcPGLYM)
                End If

                'This method will contain multiple results if the entire selection tree is traversed as incremental methods do,
                'but only 1 result if GPM method is selected & used. Since the previous result will include the information we need
                'when calcuating the next result and GPM is flow constrained, we will call use the only result index when calculating
                lstReynoldsNbrValues = GetReynoldsNbrValues(drHW_Data("Nc"), drHW_Data("Di"), dblGPM)

                ' Order matters here: the Colburn factor reads the Reynolds number set on the line
                ' above, the water film coefficient reads dblJW, and the total resistance further
                ' down reads dblRW, dblRA and the newest fin entry. Reordering these calls makes
                ' each step use values left from the previous row or flow.
                dblJW = GetColburnHeatXferFactor(drHW_Data("Lt"), drHW_Data("Di"))

                dblRW = GetWaterFilmCoefficient(drHW_Data("B"), drHW_Data("Di"))

                dblCFPD = GetFluidPressureDrop(drHW_Data("Di"), drHW_Data("Hdf"), drHW_Data("Tubl"), dblGPM)

                dblCAPD = GetAirPressureDrop(drHW_Data("Af"), drHW_Data("CPSF"))

                GetAirsideThermalResistence(drHW_Data("Af"), drHW_Data("CO"))

                ' The return value is not assigned, but the call still appends to
                ' lstFinThermalResistance, which this method never clears. The list grows by one
                ' entry per row, and readers take only the last entry.
                GetFinThermalResistence(drHW_Data("As"), drHW_Data("Ap"), drHW_Data("KFIN"), drHW_Data("Wx"), drHW_Data("Yf"), drHW_Data("XE_Over_XB"))

                dblK = GetTotalThermalResistance(drHW_Data("As"), drHW_Data("Ap"), drHW_Data("Rtube"))

                Me.UpdateFluidTubeVelocity()

                If (bDebug = True) Then
                    Dim objFinThermalResistance As FinThermalResistance = lstFinThermalResistance(lstFinThermalResistance.Count - 1)
                    Dim objReynoldsNbrValues As ReynoldsNbrValues = lstReynoldsNbrValues(lstReynoldsNbrValues.Count - 1)
                    strA = "dcEGLYM=" & dcEGLYM & vbCrLf
                    strA += "ReynoldsNbrValues: MFR=" & objReynoldsNbrValues.dblMFR & ", VFL=" & objReynoldsNbrValues.dblVFL & ", MVEL=" & objReynoldsNbrValues.dblMVEL & ", RE=" & objReynoldsNbrValues.dblRE & vbCrLf
                    strA += "dblCEFTK=" & dblCEFTK & vbCrLf
                    strA += "dblCEFTK=" & dblCEFTK & vbCrLf
                    strA += "dblJW=" & dblJW & vbCrLf
                    strA += "dblRW=" & dblRW & vbCrLf
                    strA += "dblCFPD=" & dblCFPD & vbCrLf
                    strA += "dblCAPD=" & dblCAPD & vbCrLf
                    strA += "AirThermalRes: RA=" & dblRA & ", FA=" & dblFA & vbCrLf
                    strA += "FinThermalRes: FINEFF=" & objFinThermalResistance.dblFINEFF & ", NU=" & objFinThermalResistance.dblNU & ", RF=" & objFinThermalResistance.dblRF & vbCrLf
                    strA += "TotalThermalRes: dblK=" & dblK & vbCrLf
                    ProgramTracer.TraceOut(strA)
                End If

                'Process single results
                HWCalcResults = GetEnergyBalanceGPM_Method(drHW_Data("Nc"), drHW_Data("NROW"), dblGPM, drHW_Data("OD"), True, bDebug)
            Catch ex As Exception
                ' A failure in one row is logged and handled, and the loop continues with the next
                ' row.
                ProgramTracer.TraceOut("Error in GPM HW Calc:  " & ex.Message)
                Globals.HandleException(ex, False, True, "HWCalculations CalculateGPM_Method")
            End Try
            RowCalcTimer.Stop()
        Next drHW_Data
        If (bDebug = True) Then
            ProgramTracer.TraceOut(strA)
        End If
        Return HWCalcResults
    End Function

    ''' <summary>
    ''' Calculate performance characteristics of LAT, LFT or MBH based selection - any combination of CPD, M Rows, N Ckts
    ''' </summary>
    ''' <returns>(output) Performance results for each tube configuration in a given row</returns>
    Public Function CalculateOtherMethods_Incremental() As ObservableCollection(Of CoilCalcResults)
        'Initilize selection values and flags
        Dim bFinished As Boolean = False
        Dim bResult As Boolean = False
        Dim i As Int32
        ' At 0.001 gpm, a 5 gpm limit means about 4,990 coarse steps per row before any fine
        ' stepping.
        Dim dblGPMIncrement As Double = 0.001
        Dim dblGPMIncrementLowEB As Double = dblGPMIncrement / 25.0 'decrease step to smaller increment when ths EB is close
        drHW_DataRows = GetHW_DataRow(iNROW)

        For Each drHW_Data In drHW_DataRows
            'Initilize selection values and flags
            RowCalcTimer.Restart()
            bFinished = False
            bResult = False
            lstReynoldsNbrValues.Clear()

            Dim dblCEFTK As Double = 0
            Dim dcEGLYM As Decimal = 0
            Dim dcPGLYM As Decimal = 0

            'Get equivalent pure viscosity of ethylene and propylene glycol fluids
            dblCEFTK = (CType(dcCEFT, Double) + 459.67) * (5 / 9)

            Try
                If (strFluidType = "WTR") Then
                    lstFluidProperties = GetFluidPropertiesWTR(dblCEFTK)
                ElseIf (strFluidType = "EG") Then
                    dcEGLYM = iPctGlyVol * 1.1152 / (iPctGlyVol * 1.1152 + (100 - iPctGlyVol) * 1)
                    lstFluidProperties = GetFluidPropertiesEG(dblCEFTK, dcEGLYM)
                ElseIf (strFluidType = "PG") Then
                    dcPGLYM = iPctGlyVol * 1.04385 / (iPctGlyVol * 1.04385 + (100 - iPctGlyVol) * 1)
                    lstFluidProperties = GetFluidPropertiesPG(dblCEFTK, dcPGLYM)
                End If

                GetAirsideThermalResistence(drHW_Data("Af"), drHW_Data("CO"))
                lstFinThermalResistance = GetFinThermalResistence(drHW_Data("As"), drHW_Data("Ap"), drHW_Data("KFIN"), drHW_Data("Wx"), drHW_Data("Yf"), drHW_Data("XE_Over_XB"))
                dblCAPD = GetAirPressureDrop(drHW_Data("Af"), drHW_Data("CPSF"))

                'Iterate on the increase in GPM over the minimum flow required to achieve the specified capacity for the number of circuits and tube length of tube chosen by the user at the given entering air condition
                Dim dblStartGPM As Double = 0.01
                ' Local copy of the limit. The search never changes Me.dblMaxGPM, which
                ' ResultsWithinPDAndGPMLimits still reads.
                Dim dblMaxGPM As Double = Me.dblMaxGPM
                Dim dblMidGPM As Double = (dblMaxGPM + dblStartGPM) / 2
                Dim dblStartEB As Double = GetEnergyBalanceForGPM(dblStartGPM, drHW_Data)
                Dim dblEndEB As Double = GetEnergyBalanceForGPM(dblMaxGPM, drHW_Data)
                Dim dblMidEB As Double = GetEnergyBalanceForGPM(dblMidGPM, drHW_Data)
                Dim dblOptGPM As Double = 0
                Dim dblOptEB As Double = 0
                Dim drHW_DataBest As TUDataDataSet.TUCoil_ParamsRow = Nothing

                ' The start, end and midpoint flows are tested in that order. The first one inside
                ' tolerance is taken, and the stepping search below is skipped, even if a later
                ' point is closer to 1.
                If (EvaluateEBResult(dblStartEB) = True) Then
                    bResult = True
                    dblOptGPM = dblStartGPM
                    dblOptEB = dblStartEB
                    drHW_DataBest = drHW_Data
                ElseIf (EvaluateEBResult(dblEndEB) = True) Then
                    bResult = True
                    dblOptGPM = dblMaxGPM
                    dblOptEB = dblEndEB
                    drHW_DataBest = drHW_Data
                ElseIf (EvaluateEBResult(dblMidEB) = True) Then
                    bResult = True
                    dblOptGPM = dblMidGPM
                    dblOptEB = dblMidEB
                    drHW_DataBest = drHW_Data
                End If

                i = 0  'Initialize i to define the range of input variables for selection sensitivity 
                Dim iCount As Int32 = CInt(((dblMaxGPM - dblStartGPM) / dblGPMIncrement))
                Dim dblGPM As Double = dblStartGPM

                Dim bCapOvershoot As Boolean = False
                If (bResult = False) Then
                    ' The loop also stops when the per-row time limit runs out. If that happens
                    ' with no result, nothing is added for the row.
                    While (bFinished = False AndAlso ContinueRowCalculations())
                        i = i + 1

                        'Call the EB routine to compute the energy balance and arrays of performance data for each combination of solution values as a function of iterative increases in GPM where EB is less than the user defined tolerance.
                        dblMidEB = GetEnergyBalanceForGPM(dblGPM, drHW_Data)
                        If (EvaluateEBResult(dblMidEB) = True) Then
                            ' dblOptEB starts at 0, so the first in-tolerance value always wins
                            ' (|1−EB| ≤ 0.001 < 1). After that, a later in-tolerance point that is
                            ' no closer counts as overshoot and ends the search.
                            If (Math.Abs(1.0 - dblMidEB) < Math.Abs(1.0 - dblOptEB)) Then
                                bResult = True
                                dblOptGPM = dblGPM
                                dblOptEB = dblMidEB
                                drHW_DataBest = drHW_Data
                            ElseIf (bResult = True) Then
                                bCapOvershoot = True
                            End If
                        End If

                        ' The limit is tested after the evaluation and before the step. The last
                        ' flow evaluated can therefore exceed dblMaxGPM by less than one step.
                        If (bCapOvershoot = True) OrElse (dblGPM >= dblMaxGPM) Then bFinished = True

                        'Smaller increments once EB is close
                        If (dblMidEB >= 0.9 AndAlso dblMidEB <= 1.1) Then
                            dblGPM += dblGPMIncrementLowEB

                            'Bigger increments until EB is close
                        Else
                            dblGPM += dblGPMIncrement
                        End If

                    End While
                End If


                'If a result was achieved invoke the entire calculation chain again to ensure all data is properly updated from last failed calculation - 
                'this is not done within the loop because it is too many operations to perform for each failure
                If (bResult = True) Then

                    ' The search loop leaves the cached Reynolds, JW, RW, CFPD and K values at the
                    ' last flow it tried. This call resets them to the best flow before the
                    ' method-specific routine records the result.
                    GetEnergyBalanceForGPM(dblOptGPM, drHW_DataBest)

                    'Call the EB routine to compute the energy balance and arrays of performance data for the best result and add it to the results.
                    If (bLATMethod = True) Then
                        ' bAddToResults is True only here, so only the best flow of each row is
                        ' added to the results. The search calls pass False.
                        GetEnergyBalanceLAT_Method(drHW_DataBest("Nc"), drHW_DataBest("NROW"), dblOptGPM, drHW_DataBest("OD"), True)
                    ElseIf (bLWTMethod = True) Then
                        GetEnergyBalanceLWT_Method(drHW_DataBest("Nc"), drHW_DataBest("NROW"), dblOptGPM, drHW_DataBest("OD"), True)
                    ElseIf (bMBHMethod = True) Then
                        GetEnergyBalanceMBH_Method(drHW_DataBest("Nc"), drHW_DataBest("NROW"), dblOptGPM, drHW_DataBest("OD"), True)
                    Else
                        GetEnergyBalance(drHW_DataBest("Nc"), drHW_DataBest("NROW"), dblOptGPM, drHW_DataBest("OD"), True)
                    End If
                End If

                'Rebuild the calculation param caches based on the best result set
                lstReynoldsNbrValues = GetReynoldsNbrValues(drHW_Data("Nc"), drHW_Data("Di"), dblOptGPM)
                Me.UpdateFluidTubeVelocity()

            Catch ex As Exception
                ProgramTracer.TraceOut("Error In GPM HW Calc:  " & ex.Message)
                Globals.HandleException(ex, False, True, "HWCalculations Calculate")
            End Try
            RowCalcTimer.Stop()
        Next drHW_Data

        Return HWCalcResults
    End Function

    ''' <summary>
    ''' Calculate performance characteristics of LAT, LFT or MBH based selection - any combination of CPD, M Rows, N Ckts (Same as Incremental but faster for flow and LWT, for RBM's though LAT will never return a winner as flow goes to zero or just increments BTUs with flow >> 5000 in a couple seconds
    ''' </summary>
    ''' <returns>(output) Performance results for each tube configuration in a given row</returns>
    Public Function CalculateOtherMethods_Binary() As ObservableCollection(Of CoilCalcResults)
        'Initilize selection values and flags
        Dim bFinished As Boolean = False
        Dim bResult As Boolean = False
        Dim dblIncrement As Double = 0.001
        drHW_DataRows = GetHW_DataRow(iNROW)

        For Each drHW_Data In drHW_DataRows

            ' Rows with three tube rows are skipped entirely by this search.
            If CInt(drHW_Data("NROW")) <> 3 Then
                'Initilize selection values and flags
                bFinished = False
                bResult = False
                lstReynoldsNbrValues.Clear()

                Dim dblCEFTK As Double = 0
                Dim dcEGLYM As Decimal = 0
                Dim dcPGLYM As Decimal = 0

                'Get equivalent pure viscosity of ethylene and propylene glycol fluids
                dblCEFTK = (CType(dcCEFT, Double) + 459.67) * (5 / 9)

                Try
                    If (strFluidType = "WTR") Then
                        lstFluidProperties = GetFluidPropertiesWTR(dblCEFTK)
                    ElseIf (strFluidType = "EG") Then
                        dcEGLYM = iPctGlyVol * 1.1152 / (iPctGlyVol * 1.1152 + (100 - iPctGlyVol) * 1)
                        lstFluidProperties = GetFluidPropertiesEG(dblCEFTK, dcEGLYM)
                    ElseIf (strFluidType = "PG") Then
                        dcPGLYM = iPctGlyVol * 1.04385 / (iPctGlyVol * 1.04385 + (100 - iPctGlyVol) * 1)
                        lstFluidProperties = GetFluidPropertiesPG(dblCEFTK, dcPGLYM)
                    End If

                    GetAirsideThermalResistence(drHW_Data("Af"), drHW_Data("CO"))
                    lstFinThermalResistance = GetFinThermalResistence(drHW_Data("As"), drHW_Data("Ap"), drHW_Data("KFIN"), drHW_Data("Wx"), drHW_Data("Yf"), drHW_Data("XE_Over_XB"))
                    dblCAPD = GetAirPressureDrop(drHW_Data("Af"), drHW_Data("CPSF"))

                    'Iterate on the increase in GPM over the minimum flow required to achieve the specified capacity for the number of circuits and tube length of tube chosen by the user at the given entering air condition
                    Dim dblStartGPM As Double = 0.01
                    ' In this bisection the local upper bound moves toward the solution, while
                    ' Me.dblMaxGPM keeps the user limit.
                    Dim dblMaxGPM As Double = Me.dblMaxGPM
                    Dim dblMidGPM As Double = (dblMaxGPM + dblStartGPM) / 2
                    Dim dblStartEB As Double = GetEnergyBalanceForGPM(dblStartGPM, drHW_Data)
                    Dim dblEndEB As Double = GetEnergyBalanceForGPM(dblMaxGPM, drHW_Data)
                    Dim dblMidEB As Double = GetEnergyBalanceForGPM(dblMidGPM, drHW_Data)
                    Dim dblOptGPM As Double = 0
                    Dim dblOptEB As Double = 0
                    Dim drHW_DataBest As TUDataDataSet.TUCoil_ParamsRow = Nothing

                    If (EvaluateEBResult(dblStartEB) = True) Then
                        bResult = True
                        dblOptGPM = dblStartGPM
                        dblOptEB = dblStartEB
                        drHW_DataBest = drHW_Data
                    ElseIf (EvaluateEBResult(dblEndEB) = True) Then
                        bResult = True
                        dblOptGPM = dblMaxGPM
                        dblOptEB = dblEndEB
                        drHW_DataBest = drHW_Data
                    ElseIf (EvaluateEBResult(dblMidEB) = True) Then
                        bResult = True
                        dblOptGPM = dblMidGPM
                        dblOptEB = dblMidEB
                        drHW_DataBest = drHW_Data
                    End If

                    Dim i As Int32 = 0
                    ' This loop does not check RowCalcTimer. It ends only through the bracket
                    ' tests or the width test at the bottom.
                    While (bFinished = False)
                        i = i + 1
                        If (bLWTMethod = True) Then
                            'Lower the upper flow bound to the midpoint
                            If (dblStartEB > 1.0 And dblMidEB < 1.0) Then
                                dblMaxGPM = dblMidGPM
                                dblEndEB = dblMidEB
                                dblMidGPM = (dblMaxGPM + dblStartGPM) / 2
                                'Raise the lower flow bound to the midpoint
                            ElseIf (dblMidEB > 1.0 AndAlso dblEndEB < 1.0) Then
                                dblStartGPM = dblMidGPM
                                dblStartEB = dblMidEB
                                dblMidGPM = (dblMaxGPM + dblStartGPM) / 2
                            Else
                                ' When neither half brackets 1, the loop ends, but the midpoint
                                ' below is still evaluated and can still be kept.
                                bFinished = True
                            End If
                        ElseIf ((dblStartEB < 1.0) And (dblMidEB > 1.0)) Then
                            'Lower the upper flow bound to the midpoint
                            dblMaxGPM = dblMidGPM
                            dblEndEB = dblMidEB
                            dblMidGPM = (dblMaxGPM + dblStartGPM) / 2
                            'Raise the lower flow bound to the midpoint
                        ElseIf ((dblMidEB < 1.0) AndAlso (dblEndEB > 1.0)) Then
                            dblStartGPM = dblMidGPM
                            dblStartEB = dblMidEB
                            dblMidGPM = (dblMaxGPM + dblStartGPM) / 2
                        Else
                            bFinished = True
                        End If

                        dblMidEB = GetEnergyBalanceForGPM(dblMidGPM, drHW_Data)

                        'Keep the result whose energy balance is closest to 1 within the user defined tolerance.
                        If (EvaluateEBResult(dblMidEB) = True) Then
                            If (Math.Abs(1.0 - dblMidEB) < Math.Abs(1.0 - dblOptEB)) Then
                                bResult = True
                                dblOptGPM = dblMidGPM
                                dblOptEB = dblMidEB
                                drHW_DataBest = drHW_Data
                            End If
                        End If

                        ' Stops once either half is 0.001 gpm or narrower. For a 0.01–10.01 range
                        ' that takes about 14 halvings, since 10 / 2^14 ≈ 0.0006.
                        If ((dblMaxGPM - dblMidGPM <= dblIncrement) Or (dblMidGPM - dblStartGPM <= dblIncrement)) Then
                            bFinished = True
                        End If
                    End While
                    'If a result was achieved invoke the entire calculation chain again to ensure all data is properly updated from last failed calculation - 
                    'this is not done within the loop because it is too many operations to perform for each failure
                    If (bResult = True) Then

                        GetEnergyBalanceForGPM(dblOptGPM, drHW_DataBest)

                        'Call the EB routine to compute the energy balance and arrays of performance data for the best result and add it to the results.
                        If (bLATMethod = True) Then
                            GetEnergyBalanceLAT_Method(drHW_DataBest("Nc"), drHW_DataBest("NROW"), dblOptGPM, drHW_DataBest("OD"), True)
                        ElseIf (bLWTMethod = True) Then
                            GetEnergyBalanceLWT_Method(drHW_DataBest("Nc"), drHW_DataBest("NROW"), dblOptGPM, drHW_DataBest("OD"), True)
                        ElseIf (bMBHMethod = True) Then
                            GetEnergyBalanceMBH_Method(drHW_DataBest("Nc"), drHW_DataBest("NROW"), dblOptGPM, drHW_DataBest("OD"), True)
                        Else
                            GetEnergyBalance(drHW_DataBest("Nc"), drHW_DataBest("NROW"), dblOptGPM, drHW_DataBest("OD"), True)
                        End If
                    End If

                    'Rebuild the calculation param caches based on the best result set
                    lstReynoldsNbrValues = GetReynoldsNbrValues(drHW_Data("Nc"), drHW_Data("Di"), dblOptGPM)
                    Me.UpdateFluidTubeVelocity()

                Catch ex As Exception
                    ProgramTracer.TraceOut("Error in GPM HW Calc:  " & ex.Message)
                    Globals.HandleException(ex, False, True, "HWCalculations Calculate")
                End Try
            End If
        Next drHW_Data

        Return HWCalcResults

    End Function

    ''' <summary>
    ''' Calculate energy balance and arrays of performance data for each combination of solution values as a function of iterative increases in GPM where EB is less than the user defined tolerance.
    ''' </summary>
    ''' <param name="dblGPM">Input flow for GPM method</param>
    ''' <param name="drHW_Data">Array of coil parameters for each coil resulting in an acceptable solution</param>
    ''' <returns>Energy balance for the given flow</returns>
    Public Function GetEnergyBalanceForGPM(ByVal dblGPM As Double, ByVal drHW_Data As TUDataDataSet.TUCoil_ParamsRow) As Double

        ' Rebuilds the flow-dependent values in dependency order for this trial flow and then
        ' returns the energy balance of the active method.
        lstReynoldsNbrValues = GetReynoldsNbrValues(drHW_Data("Nc"), drHW_Data("Di"), dblGPM)
        dblJW = GetColburnHeatXferFactor(drHW_Data("Lt"), drHW_Data("Di"))
        dblRW = GetWaterFilmCoefficient(drHW_Data("B"), drHW_Data("Di"))
        dblCFPD = GetFluidPressureDrop(drHW_Data("Di"), drHW_Data("Hdf"), drHW_Data("Tubl"), dblGPM)
        ' Air-side and fin resistance are not recomputed here because they do not depend on fluid
        ' flow; the callers set them once per coil row before searching, and this line reads them
        ' from the fields.
        dblK = GetTotalThermalResistance(drHW_Data("As"), drHW_Data("Ap"), drHW_Data("Rtube"))
        Me.UpdateFluidTubeVelocity()

        'Call the EB routine to compute the energy balance and arrays of performance data for each combination of solution values as a function of iterative increases in GPM where EB is less than the user defined tolerance.
        Dim dcEB As Decimal = Decimal.Zero
        If (bLATMethod = True) Then
            dcEB = GetEnergyBalanceLAT_Method(drHW_Data("Nc"), drHW_Data("NROW"), dblGPM, drHW_Data("OD"), False)
        ElseIf (bLWTMethod = True) Then
            dcEB = GetEnergyBalanceLWT_Method(drHW_Data("Nc"), drHW_Data("NROW"), dblGPM, drHW_Data("OD"), False)
        ElseIf (bMBHMethod = True) Then
            dcEB = GetEnergyBalanceMBH_Method(drHW_Data("Nc"), drHW_Data("NROW"), dblGPM, drHW_Data("OD"), False)
        Else
            dcEB = GetEnergyBalance(drHW_Data("Nc"), drHW_Data("NROW"), dblGPM, drHW_Data("OD"), False)
        End If
        Return dcEB
    End Function

    ''' <summary>
    ''' Compares a EB value (dEBVal) against the min and max defined energy balance values calculated from ToleranceEBalance
    ''' </summary>
    ''' <param name="dEBVal">Double value containing a calculated EB value</param>
    ''' <returns>bool. If dEBVal is within the min and max range of EB values, return true, es, return false.</returns>
    Public Function EvaluateEBResult(dEBVal As Double) As Boolean
        Dim bResult As Boolean
        ' Both bounds are inclusive, so exactly 0.999 and exactly 1.001 pass.
        If dEBVal >= dcMinEnergyBalance AndAlso dEBVal <= dcMaxEnergyBalance Then
            bResult = True
        Else
            bResult = False
        End If
        Return bResult
    End Function


    Public Function ResultsWithinPDAndGPMLimits(dblGPM As Double)
        If ((Me.dblCFPD <= dblMaxCFPD) AndAlso (dblGPM <= Me.dblMaxGPM)) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Calculate fluid properties for thermalresistance 
    ''' </summary>
    ''' <param name="dblCEFTK">Entering fluid temperature</param>
    ''' <returns>(output) List of fluid properties</returns>
    Public Function GetFluidPropertiesWTR(ByVal dblCEFTK As Double) As List(Of FluidProperties)
        Dim fpWTR As New FluidProperties
        fpWTR.dblKF = 0.3081761 + 0.0007151885 * CType(dcCEFT, Double) - 0.000001800751 * CType(dcCEFT, Double) ^ 2 + 0.000000001610345 * CType(dcCEFT, Double) ^ 3
        fpWTR.dblVISCF = 4.497026 - 0.04399747 * CType(dcCEFT, Double) + 0.0001810253 * CType(dcCEFT, Double) ^ 2 - 0.0000002758469 * CType(dcCEFT, Double) ^ 3
        fpWTR.dblDENSFL = (0.87289601 + 0.0011361723 * dblCEFTK - 0.0000024349197 * dblCEFTK ^ 2) * 62.43
        ' Specific heat of water is held constant, and only conductivity, viscosity and density
        ' vary with temperature.
        fpWTR.dblCPF = 1#
        ' Prandtl = cp·μ/k. With the field units given (BTU/lbm-°F, lbm/ft-hr, BTU/hr-ft-°F), it
        ' is dimensionless.
        fpWTR.dblPrandtl = (fpWTR.dblCPF * fpWTR.dblVISCF / fpWTR.dblKF)
        ' The same list instance is cleared and returned, so callers that assign the result back
        ' still hold exactly one current entry.
        lstFluidProperties.Clear()
        lstFluidProperties.Add(fpWTR)
        Return lstFluidProperties
    End Function

    ''' <summary>
    ''' Calculate fluid properties for thermalresistance using ethylene glycol fluid type
    ''' </summary>
    ''' <param name="dblCEFTK">Entering fluid temperature</param>
    ''' <param name="dcEGLYM">Ethylene glycol content specified by the user as a coil parameter</param>
    ''' <returns>(output) List of fluid properties</returns>
    Public Function GetFluidPropertiesEG(ByVal dblCEFTK As Double, ByVal dcEGLYM As Decimal) As List(Of FluidProperties)
        Dim fpWTR_EG As New FluidProperties
        fpWTR_EG.dblKF = 0.577789205 * (0.83818 + (-1.3762 * dcEGLYM) + (-20.838613499999997 / dblCEFTK) + (1.0772 * dcEGLYM * 273.15 / dblCEFTK) + (-0.20174 * (273.15 / dblCEFTK) ^ 2))
        fpWTR_EG.dblVISCF = 2419.088310502 * Math.Exp(-4.63024 + (-2.14817 * dcEGLYM) + (-3469.2945389999995 / dblCEFTK) + (5.40536 * dcEGLYM * 273.15 / dblCEFTK) + (10.9899 * (273.15 / dblCEFTK) ^ 2))
        fpWTR_EG.dblDENSFL = 0.062428 * (658.49825 + (-54.81501 * dcEGLYM) + (181567.29285449997 / dblCEFTK) + (232.72605 * dcEGLYM * 273.15 / dblCEFTK) + (-322.61661 * (273.15 / dblCEFTK) ^ 2))
        fpWTR_EG.dblCPF = 0.238845897 * (5.36449 + (0.78863 * dcEGLYM) + (-707.4612314999999 / dblCEFTK) + (-2.73187 * dcEGLYM * 273.15 / dblCEFTK) + (1.43759 * (273.15 / dblCEFTK) ^ 2))
        fpWTR_EG.dblPrandtl = (fpWTR_EG.dblCPF * fpWTR_EG.dblVISCF / fpWTR_EG.dblKF)
        lstFluidProperties.Clear()
        lstFluidProperties.Add(fpWTR_EG)
        Return lstFluidProperties
    End Function

    ''' <summary>
    ''' Calculate fluid properties for thermalresistance using propylene glycol fluid type
    ''' </summary>
    ''' <param name="dblCEFTK">Entering fluid temperature</param>
    ''' <param name="dcPGLYM">Propylene glycol content specified by the user as a coil parameter</param>
    ''' <returns>(output) List of fluid properties</returns>
    Public Function GetFluidPropertiesPG(ByVal dblCEFTK As Double, ByVal dcPGLYM As Decimal) As List(Of FluidProperties)
        Dim fpWTR_PG As New FluidProperties
        fpWTR_PG.dblKF = 0.577789205 * (1.18886 + (-1.4911 * dcPGLYM) + (-190.33638299999998 / dblCEFTK) + (1.13633 * dcPGLYM * 273.15 / dblCEFTK) + (0.06735 * (273.15 / dblCEFTK) ^ 2))
        fpWTR_PG.dblVISCF = 2419.088310502 * Math.Exp(-1.02798 + (-10.03298 * dcPGLYM) + (-5445.2370555 / dblCEFTK) + (14.65802 * dcPGLYM * 273.15 / dblCEFTK) + (14.6205 * (273.15 / dblCEFTK) ^ 2))
        fpWTR_PG.dblDENSFL = 0.062428 * (508.41109 + (-182.4082 * dcPGLYM) + (263798.7288705 / dblCEFTK) + (280.29104 * dcPGLYM * 273.15 / dblCEFTK) + (-472.2251 * (273.15 / dblCEFTK) ^ 2))
        fpWTR_PG.dblCPF = 0.238845897 * (4.47642 + (0.60863 * dcPGLYM) + (-195.29405549999998 / dblCEFTK) + (-1.93855 * dcPGLYM * 273.15 / dblCEFTK) + (0.47873 * (273.15 / dblCEFTK) ^ 2))
        fpWTR_PG.dblPrandtl = (fpWTR_PG.dblCPF * fpWTR_PG.dblVISCF / fpWTR_PG.dblKF)
        lstFluidProperties.Clear()
        lstFluidProperties.Add(fpWTR_PG)
        Return lstFluidProperties
    End Function

    ''' <summary>
    ''' Calculate Nusselt Number based on tube diamter and flow rate of fluid
    ''' </summary>
    ''' <param name="iNbrCircuits">Number of circuits</param>
    ''' <param name="dblInnerDiameter">Tube inner diameter, ft</param>
    ''' <param name="dblGPM">Water flow rate, gpm</param>
    ''' <returns>(output) List of reynoldsnbrvalues</returns>
    Public Function GetReynoldsNbrValues(ByVal iNbrCircuits As Integer, ByVal dblInnerDiameter As Double, ByVal dblGPM As Double) As List(Of ReynoldsNbrValues)
        ' Without fluid properties the list is returned unchanged and may still hold values from
        ' an earlier flow.
        If (lstFluidProperties.Count > 0) Then
            Dim objFluidProperties As FluidProperties = lstFluidProperties(lstFluidProperties.Count - 1)
            Dim objReynoldsNbrValues As New ReynoldsNbrValues()
            ' For example, 2 gpm over 2 circuits with density 60 lbm/ft³ gives 8.020833 × 1 × 60 ≈
            ' 481.25 lbm/hr per circuit.
            objReynoldsNbrValues.dblMFR = 8.020833336 * (dblGPM / iNbrCircuits) * objFluidProperties.dblDENSFL
            ' Double division: zero circuits gives Infinity or NaN here rather than an exception.
            objReynoldsNbrValues.dblVFL = dblGPM / (iNbrCircuits * 448.86 * (0.00545415 * dblInnerDiameter ^ 2))  'Circulated Fluid Velocity
            objReynoldsNbrValues.dblMVEL = objReynoldsNbrValues.dblMFR / ((Math.PI * dblInnerDiameter ^ 2 / 4 / 144))  'Tube Velocity
            objReynoldsNbrValues.dblRE = dblInnerDiameter * objReynoldsNbrValues.dblMVEL / (12 * objFluidProperties.dblVISCF)
            ' Cleared before adding, so the list holds at most one entry; UpdateFluidTubeVelocity
            ' relies on this when it reads element 0.
            lstReynoldsNbrValues.Clear()
            lstReynoldsNbrValues.Add(objReynoldsNbrValues)
        End If
        Return lstReynoldsNbrValues
    End Function

    'Heat Transfer Factors
    '                     _dblJF()
    '                    _{   [ 1]         [ 2]          [ 3]         [ 4]          [ 5]         [ 6]
    '                   RES   <2100        <10000        >=10000
    '                   SEQ   0a           0b              0c
    '1,              "Var1",  .620576,      23.9147,      (-5.2036)
    '2,              "Var2",  -.66666,      -6.2352,        .073562
    '3,              "Var3",  0,             .329875,      -0.01184
    '4,              "Var4", -.33333,    -11.359,          0
    '5,              "Var5",  0,            2.461,           0
    '6,              "Var6",  0,           -.1333,           0
    Public Sub FillHeatTransferFactors()

        Dim arrHeatTransferFactors(3)() As Double
        arrHeatTransferFactors(0) = New Double() {0.620576, -0.66666, 0, -0.33333, 0, 0}
        arrHeatTransferFactors(1) = New Double() {23.9147, -6.2352, 0.329875, -11.359, 2.461, -0.1333}
        arrHeatTransferFactors(2) = New Double() {-5.2036, 0.073562, -0.01184, 0, 0, 0}
        Me.lstHeatXferFactors = arrHeatTransferFactors
    End Sub

    ''' <summary>
    ''' Calculate Colburn heat transfer factor for the fluid side of the tube
    ''' </summary>
    ''' <param name="dblFinnedWidth">Finned width</param>
    ''' <param name="dblInnerDiameter">Tube inner diameter</param>
    ''' <returns>(output) Colburn heat transfer factor</returns>
    Public Function GetColburnHeatXferFactor(ByVal dblFinnedWidth As Double, ByVal dblInnerDiameter As Double) As Double
        Dim dblReturn As Double = Me.dblJW
        ' With no Reynolds data, the previous dblJW is returned unchanged; the other resistance
        ' and pressure functions follow the same pattern.
        If (lstReynoldsNbrValues.Count = 0) Then
            Return dblReturn
        Else
            Dim objReynoldsNbrValues As ReynoldsNbrValues = lstReynoldsNbrValues(lstReynoldsNbrValues.Count - 1)
            Dim dcJF As Decimal
            Dim dbparamset As Double()
            ' The band limits select the coefficient row: below 2100 uses row 0, below 10000 uses
            ' row 1, and anything higher uses row 2. A Reynolds number of exactly 2100 falls into
            ' the middle band.
            If objReynoldsNbrValues.dblRE < 2100 Then
                dbparamset = lstHeatXferFactors(0) 'Var1
            ElseIf objReynoldsNbrValues.dblRE < 10000 Then
                dbparamset = lstHeatXferFactors(1) 'Var2
            Else
                dbparamset = lstHeatXferFactors(2) 'Var3
            End If
            ' dcFinnedWidth holds the part of ln(j) that depends only on Reynolds number: a0 +
            ' a1·ln(Re) + a2·ln(Re)². The next line adds the tube-geometry part, scaled by
            ' ln(Lt/Di).
            Dim dcFinnedWidth As Decimal = New Decimal(dbparamset(0) + (dbparamset(1) * Math.Log(objReynoldsNbrValues.dblRE)) + (dbparamset(2) * (Math.Log(objReynoldsNbrValues.dblRE)) ^ 2))
            ' New Decimal(Double) throws OverflowException for NaN or Infinity. At zero flow the
            ' Reynolds number is 0, Math.Log returns negative infinity, and the row ends in the
            ' caller's Catch block.
            dcJF = New Decimal((dbparamset(3) + (dbparamset(4) * (Math.Log(objReynoldsNbrValues.dblRE))) + (dbparamset(5) * (Math.Log(objReynoldsNbrValues.dblRE)) ^ 2)) * Math.Log(dblFinnedWidth / dblInnerDiameter))
            dblReturn = Math.Exp(dcFinnedWidth + dcJF)
            Return dblReturn
        End If
    End Function

    ''' <summary>
    ''' Calculate water film coefficient for ThermalResistance 
    ''' </summary>
    ''' <param name="dblRatioAoToAi">Ratio of outside to inside tube area, nbr</param>
    ''' <param name="dblInnerDiameter">Tubge inner diameter, ft</param>
    ''' <returns>(output) Water film resistance factor</returns>
    Public Function GetWaterFilmCoefficient(ByVal dblRatioAoToAi As Double, ByVal dblInnerDiameter As Double) As Double
        Dim dblReturn As Double = Me.dblRW
        If (lstFluidProperties.Count = 0 OrElse lstReynoldsNbrValues.Count = 0) Then
            Return dblReturn
        Else
            Dim objFluidProperties As FluidProperties = lstFluidProperties(lstFluidProperties.Count - 1)
            Dim objReynoldsNbrValues As ReynoldsNbrValues = lstReynoldsNbrValues(lstReynoldsNbrValues.Count - 1)
            ' Reads the dblJW field, so GetColburnHeatXferFactor must already have run for this
            ' flow.
            Dim dcHLF As Double = 12 * dblJW * objReynoldsNbrValues.dblRE * (objFluidProperties.dblPrandtl ^ (1 / 3)) * objFluidProperties.dblKF / dblInnerDiameter
            dblReturn = dblRatioAoToAi / dcHLF
            Return dblReturn
        End If
    End Function

    ''' <summary>
    ''' Calculate static head loss for tube path being evaluated
    ''' </summary>
    ''' <param name="dblInnerDiameter">Tube inner diameter, ft</param>
    ''' <param name="dblHdrPressureLossFactor">Header pressure loss factor</param>
    ''' <param name="dblStraightTubeEquiv">Straight length of tube equivalent to return ends, ft</param>
    ''' <param name="dblGPM">Water flow rate, gpm</param>
    ''' <returns>(output) Fluid pressure drop factor</returns>
    Public Function GetFluidPressureDrop(ByVal dblInnerDiameter As Double, ByVal dblHdrPressureLossFactor As Double, ByVal dblStraightTubeEquiv As Double, ByVal dblGPM As Double) As Double
        Dim dblReturn As Double = Me.dblCFPD
        If (lstFluidProperties.Count = 0 OrElse lstReynoldsNbrValues.Count = 0) Then
            Return dblReturn
        Else
            Dim objFluidProperties As FluidProperties = lstFluidProperties(lstFluidProperties.Count - 1)
            Dim objReynoldsNbrValues As ReynoldsNbrValues = lstReynoldsNbrValues(lstReynoldsNbrValues.Count - 1)
            ' The tube friction term scales with mass flow to the 1.77 power, so doubling flow
            ' multiplies it by about 3.41.
            Dim dcHFT As Double = 0.0000004846 * objReynoldsNbrValues.dblMFR ^ 1.77 * objFluidProperties.dblVISCF ^ 0.23 / (dblInnerDiameter ^ 4.77 * objFluidProperties.dblDENSFL)
            ' The header term scales with the square of the flow, so doubling flow multiplies it
            ' by 4.
            Dim dcHDR As Double = (dblGPM ^ 2 * dblHdrPressureLossFactor)
            dblReturn = (dcHFT * dblStraightTubeEquiv * 2.3) + dcHDR
            Return dblReturn
        End If
    End Function

    ''' <summary>
    ''' Calculate velocity for tube path being evaluated
    ''' </summary>
    Public Sub UpdateFluidTubeVelocity()
        FluidTubeVelocity = 0
        If (Me.lstReynoldsNbrValues.Count > 0) Then
            ' Reset to 0 first, so an empty Reynolds list reports zero velocity instead of a value
            ' from an earlier flow.
            Me.FluidTubeVelocity = lstReynoldsNbrValues(0).dblVFL
        End If
    End Sub

    ''' <summary>
    ''' Calculate static pressure drop of air over coil
    ''' </summary>
    ''' <param name="dblCoilFaceArea">Coil face area</param>
    ''' <param name="dblCoilStaticPressureDropFactor">Air pressure drop factor for given air flow rate over coil face surface area</param>
    ''' <returns>(output) Air pressure drop</returns>
    Public Function GetAirPressureDrop(ByVal dblCoilFaceArea As Double, ByVal dblCoilStaticPressureDropFactor As Double) As Double
        ' Air density falls with altitude and rises as entering air temperature falls; it is
        ' divided by 0.07483 on the next line.
        dblDENSA = 144 * (14.69429 - (0.000527292 * iAltitude) + (0.000000006838516 * CType(iAltitude, Double) ^ 2)) / (53.35 * (460 + dcCEAT))     'Correct Air Density to Altitude and Entering Air Temperature
        ' Uses iMaxAirflow, while the air-side resistance uses iCoilAirFlow. Doubling the face
        ' velocity multiplies the drop by 2^1.65 ≈ 3.14.
        dblCAPD = dblDENSA / 0.07483 * dblCoilStaticPressureDropFactor * (iMaxAirflow / dblCoilFaceArea) ^ 1.65
        Return dblCAPD
    End Function

    ''' <summary>
    ''' Calculate thermal and air resistance encountered by air flowing over tube fins and tubes
    ''' </summary>
    ''' <param name="dblCoilFaceArea">Coil face area</param>
    ''' <param name="dblAirThermalResistance">Air thermal resistance</param>
    Public Sub GetAirsideThermalResistence(ByVal dblCoilFaceArea As Double, ByVal dblAirThermalResistance As Double)
        ' Zero airflow gives zero velocity, and 0 ^ −0.625 is +Infinity, so dblRA becomes Infinity
        ' and dblFA becomes 0.
        AirFaceVelocity = iCoilAirFlow / dblCoilFaceArea     'Air Velicity-Air Flow / Coil Face Area
        ' For example, at 500 fpm, 500^−0.625 ≈ 0.0206, so dblRA ≈ 0.0206 × CO.
        dblRA = dblAirThermalResistance * AirFaceVelocity ^ -0.625 'Air Thermal Resistance
        dblFA = 1 / dblRA
    End Sub

    ''' <summary>
    ''' Calculate resistance encountered by heat transfer passing through, and efficiency of coil fins and tubes and across fin surface
    ''' </summary>
    ''' <param name="dblNetFinArea">Net coil fin surface area</param>
    ''' <param name="dblNetPrimaryArea">Net primary tube surface area</param>
    ''' <param name="dcFinThermalConductivity">Fin therrmal conductivity factor</param>
    ''' <param name="dblWx">Fin width, distance between tube tract centerlines</param>
    ''' <param name="dblFinThickness">Fin thickness</param>
    ''' <param name="dblXE_Over_XB"> Ratio of tube center to center distance normal to flow divided by tube center to center distance in flow path (iP) divided (iL)</param>
    ''' <returns>(output) List of FinThermalResistance calculations</returns>
    Public Function GetFinThermalResistence(ByVal dblNetFinArea As Double, ByVal dblNetPrimaryArea As Double, ByVal dcFinThermalConductivity As Decimal, ByVal dblWx As Double, ByVal dblFinThickness As Double, ByVal dblXE_Over_XB As Double) As List(Of FinThermalResistance)
        ' Reads dblRA, so GetAirsideThermalResistence must run first for the same coil. A larger
        ' air resistance makes dblA smaller.
        Dim dblA As Double = dblWx * Math.Sqrt(1 / (6 * dblRA * dcFinThermalConductivity * dblFinThickness))
        Dim dblH As Double = 3.0598 - 2.308 * dblXE_Over_XB + 0.8308 * dblXE_Over_XB ^ 2 - 0.09570001 * dblXE_Over_XB ^ 3
        Dim dblI As Double = -6.957 + 7.8022 * dblXE_Over_XB - 2.8187 * (dblXE_Over_XB ^ 2) + 0.32349 * (dblXE_Over_XB ^ 3)
        Dim dblJ As Double = 7.214 - 8.599 * dblXE_Over_XB + 3.098 * (dblXE_Over_XB ^ 2) - 0.3568 * (dblXE_Over_XB ^ 3)
        ' This local dblK is a cubic coefficient for the fin-efficiency curve and shadows the
        ' field Me.dblK, which holds the total conductance.
        Dim dblK As Double = -2.49 + 2.99 * dblXE_Over_XB - 1.078 * (dblXE_Over_XB ^ 2) + 0.1247 * (dblXE_Over_XB ^ 3)
        Dim objFinThermalResistance As New FinThermalResistance()
        ' Fin efficiency is a cubic in the fin parameter dblA, with coefficients that are
        ' themselves cubics in XE/XB, all scaled by 1.02.
        objFinThermalResistance.dblFINEFF = 1.02 * (dblH + (dblI * dblA) + (dblJ * dblA ^ 2) + (dblK * dblA ^ 3))
        objFinThermalResistance.dblNU = ((objFinThermalResistance.dblFINEFF * dblNetFinArea + dblNetPrimaryArea) / (dblNetFinArea + dblNetPrimaryArea))
        objFinThermalResistance.dblRF = (1 - objFinThermalResistance.dblNU) / objFinThermalResistance.dblNU * dblRA 'Fin Thermal Resistance
        ' Appends without clearing, unlike the fluid and Reynolds lists. Every reader uses the
        ' last element, so the newest call wins.
        lstFinThermalResistance.Add(objFinThermalResistance)
        Return lstFinThermalResistance
    End Function

    ''' <summary>
    ''' Calculate total resistance, net finned area effectiveness and total thermal resistance
    ''' </summary>
    ''' <param name="dblNetFinArea">Net finned area</param>
    ''' <param name="dblNetPrimaryArea">Net primary area</param>
    ''' <param name="dblTubeThermalResistance">Tube thermal resistance</param>
    ''' <returns>(output) Total thermal conductance over the net area</returns>
    Public Function GetTotalThermalResistance(ByVal dblNetFinArea As Double, ByVal dblNetPrimaryArea As Double, ByVal dblTubeThermalResistance As Double) As Double
        Dim dblReturn As Double = Me.dblK
        If (lstFinThermalResistance.Count = 0) Then
            Return dblReturn
        Else
            Dim objFinThermalResistance As FinThermalResistance = lstFinThermalResistance(lstFinThermalResistance.Count - 1)
            ' These resistances act in series: water film, tube, fin and air. Conductance is the
            ' total area divided by their sum.
            Dim dcKTotal As Double = Me.dblRW + dblTubeThermalResistance + objFinThermalResistance.dblRF + dblRA
            dblReturn = (1 / dcKTotal) * (dblNetFinArea + dblNetPrimaryArea)
            Return dblReturn
        End If
    End Function

    ''' <summary>
    ''' Calculate calculation loop termination based on 
    ''' </summary>
    ''' <param name="iNbrCircuits">Number of fluid circuits in coil</param>
    ''' <param name="iNbrRows">Number of rows of tubes thick in the coil</param>
    ''' <param name="dblGPM">GPM of fluid tested at a given EDBT and EWB air test conditions</param>
    ''' <param name="dblFluidConnDia">Diameter of fluid connector - header</param>
    ''' <param name="bAddToResults">Adds calculation result to sigle or standard results collections</param>
    Public Overridable Function GetEnergyBalance(ByVal iNbrCircuits As Integer, ByVal iNbrRows As Integer, ByVal dblGPM As Double, ByVal dblFluidConnDia As Double, bAddToResults As Boolean) As Decimal
        ' Base versions return zero or Nothing. An EB of 0 never falls inside tolerance, so the
        ' searches find no result unless these are overridden.
        Return Decimal.Zero
    End Function

    ''' <summary>
    ''' Calculate calculation loop termination based on 
    ''' </summary>
    ''' <param name="iNbrCircuits">Number of fluid circuits in coil</param>
    ''' <param name="iNbrRows">Number of rows of tubes thick in the coil</param>
    ''' <param name="dblGPM">GPM of fluid tested at a given EDBT and EWB air test conditions</param>
    ''' <param name="dblFluidConnDia">Diameter of fluid connector - header</param>
    ''' <param name="bAddToResults">Adds calculation result to sigle or standard results collections</param>
    Public Overridable Function GetEnergyBalanceGPM_Method(ByVal iNbrCircuits As Integer, ByVal iNbrRows As Integer, ByVal dblGPM As Double, ByVal dblFluidConnDia As Double, bAddToResults As Boolean, ByVal bDebug As Boolean) As ObservableCollection(Of CoilCalcResults)
        Return Nothing
    End Function


    ''' <summary>
    ''' Calculate calculation loop termination based on 
    ''' </summary>
    ''' <param name="iNbrCircuits">Number of fluid circuits in coil</param>
    ''' <param name="iNbrRows">Number of rows of tubes thick in the coil</param>
    ''' <param name="dblGPM">GPM of fluid tested at a given EDBT and EWB air test conditions</param>
    ''' <param name="dblFluidConnDia">Diameter of fluid connector - header</param>
    ''' <param name="bAddToResults">Adds calculation result to sigle or standard results collections</param>
    Public Overridable Function GetEnergyBalanceMBH_Method(ByVal iNbrCircuits As Integer, ByVal iNbrRows As Integer, ByVal dblGPM As Double, ByVal dblFluidConnDia As Double, bAddToResults As Boolean) As Decimal
        Return Decimal.Zero
    End Function

    ''' <summary>
    ''' Calculate calculation loop termination based on 
    ''' </summary>
    ''' <param name="iNbrCircuits">Number of fluid circuits in coil</param>
    ''' <param name="iNbrRows">Number of rows of tubes thick in the coil</param>
    ''' <param name="dblGPM">GPM of fluid tested at a given EDBT and EWB air test conditions</param>
    ''' <param name="dblFluidConnDia">Diameter of fluid connector - header</param>
    ''' <param name="bAddToResults">Adds calculation result to sigle or standard results collections</param>
    Public Overridable Function GetEnergyBalanceLAT_Method(ByVal iNbrCircuits As Integer, ByVal iNbrRows As Integer, ByVal dblGPM As Double, ByVal dblFluidConnDia As Double, bAddToResults As Boolean) As Decimal
        Return Decimal.Zero
    End Function

    ''' <summary>
    ''' Calculate calculation loop termination based on 
    ''' </summary>
    ''' <param name="iNbrCircuits">Number of fluid circuits in coil</param>
    ''' <param name="iNbrRows">Number of rows of tubes thick in the coil</param>
    ''' <param name="dblGPM">GPM of fluid tested at a given EDBT and EWB air test conditions</param>
    ''' <param name="dblFluidConnDia">Diameter of fluid connector - header</param>
    ''' <param name="bAddToResults">Adds calculation result to sigle or standard results collections</param>
    Public Overridable Function GetEnergyBalanceLWT_Method(ByVal iNbrCircuits As Integer, ByVal iNbrRows As Integer, ByVal dblGPM As Double, ByVal dblFluidConnDia As Double, bAddToResults As Boolean) As Decimal
        Return Decimal.Zero
    End Function

    ''' <summary>
    ''' Collects an array of coil parameter rows based on NRows value and selected coil model 
    ''' </summary>
    ''' <param name="iNbrRows">Number of rows of tubes thick in the coil</param>
    ''' <returns>(output) collection of coil parameter rows matching the NRow value</returns>
    Public Function GetHW_DataRow(ByVal iNbrRows As Integer) As TUDataDataSet.TUCoil_ParamsRow()
        Dim drHW_Data_RowsCollection As TUDataDataSet.TUCoil_ParamsRow()
        Dim strMDL As String = ""
        ' The data set is made and filled from the database only when none is held yet.
        If _TUDataDataSet Is Nothing Then _TUDataDataSet = New TUDataDataSet()
        If _TUDataDataSet.TUCoil_Params.Rows.Count = 0 Then Call New TUDataDataSetTableAdapters.TUCoil_ParamsTableAdapter().Fill(_TUDataDataSet.TUCoil_Params)

        If strModel.ToUpper().StartsWith("EST") Then
            strMDL = "EST"
        ElseIf strModel.ToUpper().StartsWith("EZT") Then
            strMDL = "EZT"
        ElseIf strModel.ToUpper().StartsWith("HVI") Then
            strMDL = "HVI"
        ElseIf strModel.ToUpper().StartsWith("QPT") Then
            strMDL = "QPT"
        ElseIf strModel.ToUpper().StartsWith("QST") Then
            strMDL = "QST"
        ElseIf strModel.ToUpper().StartsWith("DU1") Then 'primaries
            strMDL = "DU"
        End If

        Dim stringBuilder As New Text.StringBuilder()
        stringBuilder.Append("[MDL] = '" & strMDL & "'")
        ' Single quotes are doubled so the case size stays a single literal in the DataTable
        ' filter expression.
        stringBuilder.Append(" AND [CSZ] = '" & Replace(strCSZ, "'", "''") & "'")
        ' A row count of 0 applies no NROW filter, so rows of every depth for the model and size
        ' are returned.
        If (iNbrRows > 0) Then
            stringBuilder.Append(" AND [NROW] = " & iNbrRows.ToString())
        End If
        ' Heating selects rows whose Cooling column is False; otherwise only rows with Cooling
        ' True are returned.
        If (IsHeating = True) Then stringBuilder.Append(" AND NOT [Cooling]") Else stringBuilder.Append(" AND [Cooling]")
        drHW_Data_RowsCollection = CType(_TUDataDataSet.TUCoil_Params.Select(stringBuilder.ToString()), TUDataDataSet.TUCoil_ParamsRow())
        Return drHW_Data_RowsCollection
    End Function


#End Region

End Class
