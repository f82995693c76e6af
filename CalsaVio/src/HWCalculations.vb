Imports System.Windows.Data
Imports System.Collections.ObjectModel
Imports GalaSoft.MvvmLight
Imports CalsaVio.TUDataDataSet

''' <summary>
''' Sizes a hot-water coil row by row for one set of inputs. Intermediate values (fluid properties,
''' Reynolds values, resistances, dblK, dblDENSA, leaving temperatures) live in fields that each
''' step reads from the one before. The call order in the Calculate methods therefore matters, and
''' an instance holds state for one calculation at a time.
''' </summary>
Public Class HWCalculations
    Inherits ViewModelBase

#Region " Properties"
    ''' <summary>
    ''' Fluid properties at the entering fluid temperature. lstFluidProperties holds at most one
    ''' entry, replaced on each lookup.
    ''' </summary>
    Public Class FluidProperties
        Public dblKF As Double         'Fluid Thermal Conductivity
        Public dblVISCF As Double      'Fluid Viscosity
        Public dblDENSFL As Double     'Fluid Density
        Public dblCPF As Double        'Fluid Specific Heat
        Public dblPrandtl As Double    'Prandtl Number
    End Class

    ''' <summary>
    ''' Flow values for one GPM per circuit. lstReynoldsNbrValues holds at most one entry, replaced
    ''' on each call.
    ''' </summary>
    Public Class ReynoldsNbrValues
        Public dblMFR As Double        'Mass Flow Rate
        Public dblVFL As Double        'Flow Velocity
        Public dblMVEL As Double       'Mass velocity
        Public dblRE As Double         'Reynolds number       
    End Class

    ''' <summary>
    ''' Fin results for one row. Unlike the other lists, lstFinThermalResistance keeps one entry per
    ''' row processed, and readers use the last.
    ''' </summary>
    Public Class FinThermalResistance
        Public dblRF As Double         'Fin Thermal Resistance for Water Side
        Public dblFINEFF As Double     'Fin Efficiency
        Public dblNU As Double         'Surface Effectiveness
    End Class

    Public dblCapacity As Double       'Coil Capacity
    Public dblCAPD As Double           'Coil Air Pressure Drop
    Public dblCFPD As Double           'Coil Fluid Pressure Drop
    Public dcCLAT As Decimal           'Coil Leaving Air Temp
    Public dblDENSA As Double          'Density of Air
    Public dblFA As Double             'Overall Air Side Thermal Transmittance    
    Public dblWaterGPM As Double       'Fluid Volume Flow
    Public dblJW As Double             'Colburn Tube Side Heat Transfer Factor
    Public dblK As Double              'Overall Thermal Transmittance
    Public dblRA As Double             'Air-Side Film Coefficient
    Public dblRW As Double             'Tube Side Film Coefficient
    Public dcCEAT As Decimal           'Coil Entering Air Temp
    Public dcCEFT As Decimal           'Coil Entering Fluid Temp
    Public dcCLFT As Decimal           'Coil Leaving Fluid Temp
    Public dcMinEnergyBalance As Decimal
    Public dcMaxEnergyBalance As Decimal
    Public dblMaxGPM As Double
    Public dblMinGPM As Double = 0.01
    Public dblMaxCFPD As Double
    Public dblTempGPM As Double

    Public iAltitude As Integer
    Public iPctGlyVol As Integer
    Public iIndex As Integer = 0
    Public iMaxAirflow As Integer      'Maximum coil airflow for coil        
    Public iNc As Integer              'Number of circuits
    Public iNROW As Integer            'Number of rows (in HW_Data table)
    Public iCoilHeatingFlow As Integer

    Public strCSZ As String
    Public strFluidType As String
    Public strModel As String

    Public DebugMode As Boolean = False

    Public ToleranceEBalance As Double
    Public RowCalcTimeLimit As TimeSpan
    Private TotalCalcTimer As Stopwatch
    Private RowCalcTimer As Stopwatch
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
    Public lstHeatXferFactors()() As Double
    Public HWCalcResults As ObservableCollection(Of HWCalcResults)
    ''' <summary>
    ''' These are Shared and the row loops assign them, so two instances calculating at the same
    ''' time see each other's rows.
    ''' </summary>
    Public Shared drHW_DataRows As TUDataDataSet.HW_DataRow()
    Public Shared drHW_Data As TUDataDataSet.HW_DataRow

    Protected _TUDataDataSet As TUDataDataSet
    Protected _HW_DataViewSource As CollectionViewSource

    Public Property HW_DataViewSource() As CollectionViewSource
        Get
            Return _HW_DataViewSource
        End Get
        Set(ByVal value As CollectionViewSource)
            _HW_DataViewSource = value
            Me.RaisePropertyChanged("HW_DataViewSource")
        End Set
    End Property
#End Region

#Region "Setup"
    Public Sub New(ByVal inputs As HWCalcInputs)

        dblWaterGPM = inputs.FluidFlow
        dcCLAT = inputs.CoilLAT
        dcCLFT = Math.Round(inputs.LeavingFluidTemp, 1)
        dblCapacity = inputs.HWCapacity

        ' If NumberOfRows does not parse, iNROW stays 0 and GetHW_DataRow applies no row-count
        ' filter, so every row count for the model and case size is tried.
        Integer.TryParse(inputs.NumberOfRows, iNROW)
        iMaxAirflow = inputs.MaxAirflow
        dcCEAT = inputs.CoilEAT
        strFluidType = inputs.FluidType
        dcCEFT = inputs.EnteringFluidTemp
        iPctGlyVol = inputs.PctGlycol
        strModel = inputs.ModelName
        strCSZ = inputs.CaseSize
        iCoilHeatingFlow = inputs.CoilAirflow

        dblMaxGPM = gCurrentProject.Defaults.MaxFluidFlow
        dblMaxCFPD = gCurrentProject.Defaults.MaxFluidPD
        iAltitude = gCurrentProject.Defaults.Altitude
        RowCalcTimeLimit = inputs.TimeLimit
        TotalCalcTimer = New Stopwatch
        RowCalcTimer = New Stopwatch
        bExceededTimeout = False
        bIncreaseWhenUnderMin = True

        ' The method is picked by the first positive input, in the order GPM, LAT, LWT, capacity.
        ' With none positive, no flag is set and GetEnergyBalance runs with no branch, returning
        ' the raw H2.
        If dblWaterGPM > 0 Then
            bGPMMethod = True
        ElseIf dcCLAT > 0 Then
            bLATMethod = True
        ElseIf dcCLFT > 0 Then
            bLWTMethod = True
            bIncreaseWhenUnderMin = False
            bDecreaseWhenUnderMin = True
        ElseIf dblCapacity > 0 Then
            bMBHMethod = True
        End If

        Me.lstFluidProperties = New List(Of FluidProperties)
        Me.HWCalcResults = New ObservableCollection(Of HWCalcResults)
        Me.lstReynoldsNbrValues = New List(Of ReynoldsNbrValues)
        Me.lstFinThermalResistance = New List(Of FinThermalResistance)

        ' Must run before any Colburn factor is computed, since GetColburnHeatXferFactor indexes
        ' lstHeatXferFactors.
        Me.FillHeatTransferFactors()

        ToleranceEBalance = 0.001
        ' With a tolerance of 0.001 the accepted band is 0.9990 to 1.0010.
        dcMinEnergyBalance = Decimal.Round(1D - CDec(ToleranceEBalance), 4)
        dcMaxEnergyBalance = Decimal.Round(1D + CDec(ToleranceEBalance), 4)

    End Sub
#End Region

#Region "Calculations"

    Public Function GetRowCalcTime() As Double
        Dim dblSeconds As Double
        ' Reports whole seconds, rounded; for example, 1,600 ms reports 2.
        dblSeconds = Math.Round(RowCalcTimer.ElapsedMilliseconds / 1000, 0)
        Return dblSeconds
    End Function

    Public Function ContinueRowCalculations() As Boolean
        Dim bCont As Boolean
        ' The check is strictly less than the limit, so a zero RowCalcTimeLimit stops every search
        ' loop before its first pass, and the GPM method then adds no results.
        If RowCalcTimer.Elapsed < RowCalcTimeLimit Then
            bCont = True
        Else
            bCont = False
        End If
        Return bCont
    End Function

    ''' <summary>
    ''' A given GPM needs one evaluation per row; any other method searches for the GPM. Both append
    ''' to the same HWCalcResults collection across rows. bExceededTimeout is set only when nothing
    ''' was found and the last row's timer, stopped at the end of that row, passed the limit.
    ''' </summary>
    Public Function Calculate() As ObservableCollection(Of HWCalcResults)
        TotalCalcTimer.Restart()
        If bGPMMethod Then
            Me.HWCalcResults = CalculateGPM_Method(dblWaterGPM)
        Else
            Me.HWCalcResults = CalculateOtherMethods_Incremental()
        End If
        TotalCalcTimer.Stop()
        If Me.HWCalcResults.Count = 0 Then
            If Not ContinueRowCalculations() Then
                bExceededTimeout = True
            End If
        End If
        Return Me.HWCalcResults
    End Function

    ''' <summary>
    ''' Each row is evaluated at the fixed dblGPM. An exception in one row is traced and handled,
    ''' and the loop moves on to the next row.
    ''' </summary>
    Public Function CalculateGPM_Method(ByVal dblGPM As Double, Optional ByVal bDebug As Boolean = False) As ObservableCollection(Of HWCalcResults)
        Dim strDebug As String = ""

        drHW_DataRows = GetHW_DataRow(iNROW)

        If bDebug Then
            strDebug = "=== CalculateGPM_Method():" & vbCrLf
            strDebug = strDebug & "dblGPM=" & dblGPM & ", drHW_DataRows.Length=" & drHW_DataRows.Length & vbCrLf
            ProgramTracer.TraceOut(strDebug)
        End If

        ' For Each without As uses the Shared field drHW_Data as the loop variable, so while the
        ' loop runs that field holds the current row for every instance.
        ' GetEnergyBalanceMBH_Method reads it directly.
        For Each drHW_Data In drHW_DataRows
            RowCalcTimer.Restart()

            If bDebug Then
                strDebug = "========= NEW ROW ==========" & vbCrLf
                strDebug = strDebug & "NRow=" & drHW_Data.Item("NROW") & vbCrLf
                ProgramTracer.TraceOut(strDebug)
            End If
            Dim dblCEFTK As Double = 0
            Dim dcEGLYM As Decimal = 0
            Dim dcPGLYM As Decimal = 0
            ' Rankine to Kelvin; for example, 180 °F gives 639.67 × 5/9 ≈ 355.37 K. The water
            ' correlations use °F for conductivity and viscosity and this Kelvin value for
            ' density; the glycol ones use it throughout.
            dblCEFTK = (CDbl(dcCEFT) + 459.67) * (5 / 9)  'Entering Fluid Temp Deg K

            ' Any fluid type other than WTR, EG or PG leaves lstFluidProperties as it was, which
            ' is empty for the first row.
            Try
                'GET FLUID PROPERTIES
                If strFluidType = "WTR" Then
                    lstFluidProperties = GetFluidPropertiesWTR(dblCEFTK)

                ElseIf strFluidType = "EG" Then
                    '*********************************************************
                    'EG GLY VOL FRACTION = percent/100 * 1.1152/( percent/100 * 1.1152 + (1-percent/100) * 1)
                    '   where percent/100 = decimal fraction of glycol, 
                    '         1.1152 =  grav.EG/grav.H2O @ 50°F,
                    '         1  =  grav. H2O @ 50°F
                    ' ENTERING FLUID PROPERTIES
                    dcEGLYM = iPctGlyVol * 1.1152 / (iPctGlyVol * 1.1152 + (100 - iPctGlyVol) * 1)
                    ' The percent is weighted by specific gravity, giving a mass-weighted
                    ' fraction. For example, 30% gives 33.456 / 103.456 ≈ 0.3234; 0% gives 0 and
                    ' 100% gives 1.
                    lstFluidProperties = GetFluidPropertiesEG(dblCEFTK, dcEGLYM)

                ElseIf strFluidType = "PG" Then
                    '*********************************************************
                    'PG GLY VOL FRACTION = percent/100 * 1.04385/( percent/100 * 1.04385 + (1-percent/100) * 1)
                    '   where percent/100 = decimal fraction of glycol, 
                    '         1.04385 =  grav.PG/grav.H2O @ 50°F,
                    '         1  =  grav. H2O @ 50°F
                    ' ENTERING FLUID PROPERTIES
                    dcPGLYM = iPctGlyVol * 1.04385 / (iPctGlyVol * 1.04385 + (100 - iPctGlyVol) * 1)
                    ' Same weighting with 1.04385; for example, 30% gives 31.3155 / 101.3155 ≈
                    ' 0.3091.
                    lstFluidProperties = GetFluidPropertiesPG(dblCEFTK, dcPGLYM)

                End If
                'GET REYNOLDS NUMBER
                lstReynoldsNbrValues = GetReynoldsNbrValues(drHW_Data.Item("Nc"), drHW_Data.Item("Di"), dblGPM)

                ''GET HW_DATA INFORMATION
                'GET COLBURN HEAT XFER FACTOR
                dblJW = GetColburnHeatXferFactor(drHW_Data.Item("Lt"), drHW_Data.Item("Di"))

                'GET TUBE-SIDE FILM COEFFICIENT
                dblRW = GetWaterFilmCoefficient(drHW_Data.Item("B"), drHW_Data.Item("Di"))

                'GET COIL FLUID PRESSURE DROP
                dblCFPD = GetFluidPressureDrop(drHW_Data.Item("Di"), drHW_Data.Item("Hdf"), drHW_Data.Item("Tubl"), dblGPM)

                'GET COIL AIR PRESSURE DROP
                dblCAPD = GetAirPressureDrop(drHW_Data.Item("Af"), drHW_Data.Item("CPSF"))

                'GET AIR-SIDE THERMAL RESISTANCE
                GetAirsideThermalResistence(drHW_Data.Item("Af"), drHW_Data.Item("CO"))

                'GET FIN THERMAL RESISTANCE
                GetFinThermalResistence(drHW_Data.Item("As"), drHW_Data.Item("Ap"), drHW_Data.Item("KFIN"), drHW_Data.Item("Wx"), drHW_Data.Item("Yf"), drHW_Data.Item("XE_Over_XB"))

                'GET TOTAL THERMAL RESISTANCE
                dblK = GetTotalThermalResistance(drHW_Data.Item("As"), drHW_Data.Item("Ap"), drHW_Data.Item("Rtube"))

                If bDebug Then
                    Dim fr As FinThermalResistance = lstFinThermalResistance(lstFinThermalResistance.Count - 1)
                    Dim rv As ReynoldsNbrValues = lstReynoldsNbrValues(lstReynoldsNbrValues.Count - 1)

                    strDebug = "dcEGLYM=" & dcEGLYM & vbCrLf
                    strDebug = strDebug & "ReynoldsNbrValues: MFR=" & rv.dblMFR & ", VFL=" & rv.dblVFL & ", MVEL=" & rv.dblMVEL & ", RE=" & rv.dblRE & vbCrLf
                    strDebug = strDebug & "dblCEFTK=" & dblCEFTK & vbCrLf
                    strDebug = strDebug & "dblCEFTK=" & dblCEFTK & vbCrLf
                    strDebug = strDebug & "dblJW=" & dblJW & vbCrLf
                    strDebug = strDebug & "dblRW=" & dblRW & vbCrLf
                    strDebug = strDebug & "dblCFPD=" & dblCFPD & vbCrLf
                    strDebug = strDebug & "dblCAPD=" & dblCAPD & vbCrLf
                    strDebug = strDebug & "AirThermalRes: RA=" & dblRA & ", FA=" & dblFA & vbCrLf
                    strDebug = strDebug & "FinThermalRes: FINEFF=" & fr.dblFINEFF & ", NU=" & fr.dblNU & ", RF=" & fr.dblRF & vbCrLf
                    strDebug = strDebug & "TotalThermalRes: dblK=" & dblK & vbCrLf
                    ProgramTracer.TraceOut(strDebug)
                End If
                Me.HWCalcResults = GetEnergyBalanceGPM_Method(drHW_Data.Item("Nc"), drHW_Data.Item("NROW"), dblGPM, True)

            Catch ex As Exception
                ProgramTracer.TraceOut("Error in GPM HW Calc:  " & ex.Message)
                Call HandleException(ex, False, True, "HWCalculations CalculateGPM_Method")
            End Try
            RowCalcTimer.Stop()
        Next

        If bDebug Then ProgramTracer.TraceOut(strDebug)
        Return Me.HWCalcResults
    End Function

    ''' <summary>
    ''' Search used for the LAT, LWT and capacity methods. For each row it scans GPM upward from
    ''' 0.01 to dblMaxGPM and keeps the value whose energy balance is closest to 1 within the band.
    ''' Fluid properties, air-side and fin resistances and air pressure drop depend only on the row,
    ''' so they are computed once before the scan.
    ''' </summary>
    Public Function CalculateOtherMethods_Incremental() As ObservableCollection(Of HWCalcResults)
        Dim bCalcComplete As Boolean = False
        Dim bResultFound As Boolean = False
        Dim iTryCounter As Integer
        Dim dblIncrement As Double = 0.001
        Dim dblCloserIncrement As Double = dblIncrement / 25

        drHW_DataRows = GetHW_DataRow(iNROW)

        For Each drHW_Data In drHW_DataRows
            RowCalcTimer.Restart()

            bCalcComplete = False
            bResultFound = False
            lstReynoldsNbrValues.Clear()

            Dim dblCEFTK As Double = 0
            Dim dcEGLYM As Decimal = 0
            Dim dcPGLYM As Decimal = 0
            dblCEFTK = (CDbl(dcCEFT) + 459.67) * (5 / 9)  'Entering Fluid Temp Deg K

            Try
                'GET FLUID PROPERTIES
                If strFluidType = "WTR" Then
                    lstFluidProperties = GetFluidPropertiesWTR(dblCEFTK)

                ElseIf strFluidType = "EG" Then
                    '*********************************************************
                    'EG GLY VOL FRACTION = percent/100 * 1.1152/( percent/100 * 1.1152 + (1-percent/100) * 1)
                    '   where percent/100 = decimal fraction of glycol, 
                    '         1.1152 =  grav.EG/grav.H2O @ 50°F,
                    '         1  =  grav. H2O @ 50°F
                    ' ENTERING FLUID PROPERTIES
                    dcEGLYM = iPctGlyVol * 1.1152 / (iPctGlyVol * 1.1152 + (100 - iPctGlyVol) * 1)
                    lstFluidProperties = GetFluidPropertiesEG(dblCEFTK, dcEGLYM)

                ElseIf strFluidType = "PG" Then
                    '*********************************************************
                    'PG GLY VOL FRACTION = percent/100 * 1.04385/( percent/100 * 1.04385 + (1-percent/100) * 1)
                    '   where percent/100 = decimal fraction of glycol, 
                    '         1.04385 =  grav.PG/grav.H2O @ 50°F,
                    '         1  =  grav. H2O @ 50°F
                    ' ENTERING FLUID PROPERTIES
                    dcPGLYM = iPctGlyVol * 1.04385 / (iPctGlyVol * 1.04385 + (100 - iPctGlyVol) * 1)
                    lstFluidProperties = GetFluidPropertiesPG(dblCEFTK, dcPGLYM)

                End If

                'GET AIR-SIDE THERMAL RESISTANCE
                GetAirsideThermalResistence(drHW_Data.Item("Af"), drHW_Data.Item("CO"))

                'GET FIN THERMAL RESISTANCE
                lstFinThermalResistance = GetFinThermalResistence(drHW_Data.Item("As"), drHW_Data.Item("Ap"), drHW_Data.Item("KFIN"), drHW_Data.Item("Wx"), drHW_Data.Item("Yf"), drHW_Data.Item("XE_Over_XB"))

                'GET COIL AIR PRESSURE DROP
                dblCAPD = GetAirPressureDrop(drHW_Data.Item("Af"), drHW_Data.Item("CPSF"))

                Dim dblMin As Double = 0.01
                Dim dblMax As Double = dblMaxGPM
                Dim dblTry As Double = (dblMax + dblMin) / 2
                Dim dblEB_Min As Double
                Dim dblEB_Max As Double
                Dim dblEB_Try As Double

                dblEB_Min = GetEnergyBalanceForGPM(dblMin, drHW_Data)
                dblEB_Max = GetEnergyBalanceForGPM(dblMax, drHW_Data)
                dblEB_Try = GetEnergyBalanceForGPM(dblTry, drHW_Data)

                Dim dblBestVal As Double = 0
                Dim dblBestEB As Double = 0
                Dim drResultDataRow As TUDataDataSet.HW_DataRow = Nothing

                ' The bounds and the midpoint are tried first, in the order min, max, mid. The
                ' first one inside the band is taken as is and the scan is skipped, even when
                ' another GPM would land closer to 1.
                If EvaluateEBResult(dblEB_Min) Then
                    bResultFound = True
                    dblBestVal = dblMin
                    dblBestEB = dblEB_Min
                    drResultDataRow = drHW_Data
                ElseIf EvaluateEBResult(dblEB_Max) Then
                    bResultFound = True
                    dblBestVal = dblMax
                    dblBestEB = dblEB_Max
                    drResultDataRow = drHW_Data
                ElseIf EvaluateEBResult(dblEB_Try) Then
                    bResultFound = True
                    dblBestVal = dblTry
                    dblBestEB = dblEB_Try
                    drResultDataRow = drHW_Data
                End If

                iTryCounter = 0
                Dim dblTryMax As Integer = (dblMax - dblMin) / dblIncrement
                dblTry = dblMin
                Dim bEBChangedDirection As Boolean = False

                'EVALUATE ENERGY BALANCE FOR EVERY POSSIBLE GPM until we reach bests or go over one, and then check one more time
                ' Do incremental instead of binary, method has been proveen less efficient                
                If Not bResultFound Then
                    ' The scan is bounded by the row time limit as well as by dblMax. A row that
                    ' runs out of time keeps any best found so far and still adds it.
                    While Not bCalcComplete AndAlso ContinueRowCalculations()
                        iTryCounter = iTryCounter + 1
                        dblEB_Try = GetEnergyBalanceForGPM(dblTry, drHW_Data)
                        If EvaluateEBResult(dblEB_Try) Then
                            ' dblBestEB starts at 0, so |1 - 0| = 1 and the first in-band try
                            ' always becomes the best.
                            If Math.Abs(1 - dblEB_Try) < Math.Abs(1 - dblBestEB) Then
                                bResultFound = True
                                dblBestVal = dblTry
                                dblBestEB = dblEB_Try
                                drResultDataRow = drHW_Data
                                'Don't stop here, bc we want the better value within the tolerance range!
                            Else
                                'Stop this tecnique right at the first result when it goes up again!
                                If bResultFound Then bEBChangedDirection = True
                            End If
                        End If
                        ' The scan ends at the first in-band try that does not beat the best once
                        ' a best exists, or when the try reaches dblMax. The last try can pass
                        ' dblMax by less than one step, and the add-to-results check rejects any
                        ' GPM above dblMaxGPM.
                        If bEBChangedDirection OrElse dblTry >= dblMax Then
                            bCalcComplete = True
                        End If

                        'Use the smaller increment when the energy balance gets close to 1
                        If dblEB_Try >= 0.9 AndAlso dblEB_Try <= 1.1 Then
                            ' Within 0.9 to 1.1 the step drops to 0.00004 GPM (0.001 / 25).
                            ' Outside that range, scanning from 0.01 to a dblMaxGPM of 5 at 0.001
                            ' takes about 4,990 evaluations.
                            dblTry = dblTry + dblCloserIncrement
                        Else
                            dblTry = dblTry + dblIncrement
                        End If

                    End While
                End If

                ' The scan leaves the Reynolds values, dblJW, dblRW, dblCFPD, dblK and the leaving
                ' temperatures set for the last GPM tried, not the best one. The best GPM is
                ' therefore evaluated again before the method call that adds the result.
                If bResultFound Then

                    'Results for Energy balance are for this best GPM
                    GetEnergyBalanceForGPM(dblBestVal, drResultDataRow)

                    'Adding the results for this row of data to the final ListOfResults                 
                    If bLATMethod Then
                        GetEnergyBalanceLAT_Method(drResultDataRow.Item("Nc"), drResultDataRow.Item("NROW"), dblBestVal, True)
                    ElseIf bLWTMethod Then
                        GetEnergyBalanceLWT_Method(drResultDataRow.Item("Nc"), drResultDataRow.Item("NROW"), dblBestVal, True)
                    ElseIf bMBHMethod Then
                        GetEnergyBalanceMBH_Method(drResultDataRow.Item("Nc"), drResultDataRow.Item("NROW"), dblBestVal, True)
                    Else
                        GetEnergyBalance(drResultDataRow.Item("Nc"), drResultDataRow.Item("NROW"), dblBestVal, True)
                    End If
                End If

            Catch ex As Exception
                ProgramTracer.TraceOut("Error In GPM HW Calc:  " & ex.Message)
                Call HandleException(ex, False, True, "HWCalculations Calculate")
            End Try

            RowCalcTimer.Stop()
        Next

        Return Me.HWCalcResults
    End Function

    ''' <summary>
    ''' Bisection over the same 0.01 to dblMaxGPM range, keeping the closest in-band energy balance
    ''' seen.
    ''' </summary>
    Public Function CalculateOtherMethods_Binary() As ObservableCollection(Of HWCalcResults)
        Dim bCalcComplete As Boolean = False
        Dim bResultFound As Boolean = False
        Dim iTryCounter As Integer = 0
        Dim dblTolerance As Double = 0.001

        drHW_DataRows = GetHW_DataRow(iNROW)

        For Each drHW_Data In drHW_DataRows

            ' Rows with three rows of tubes are left out of this search.
            If CInt(drHW_Data.Item("NROW")) <> 3 Then

                bCalcComplete = False
                bResultFound = False
                lstReynoldsNbrValues.Clear()

                Dim dblCEFTK As Double = 0
                Dim dcEGLYM As Decimal = 0
                Dim dcPGLYM As Decimal = 0
                dblCEFTK = (CDbl(dcCEFT) + 459.67) * (5 / 9)  'Entering Fluid Temp Deg K

                Try
                    'GET FLUID PROPERTIES
                    If strFluidType = "WTR" Then
                        lstFluidProperties = GetFluidPropertiesWTR(dblCEFTK)

                    ElseIf strFluidType = "EG" Then
                        '*********************************************************
                        'EG GLY VOL FRACTION = percent/100 * 1.1152/( percent/100 * 1.1152 + (1-percent/100) * 1)
                        '   where percent/100 = decimal fraction of glycol, 
                        '         1.1152 =  grav.EG/grav.H2O @ 50°F,
                        '         1  =  grav. H2O @ 50°F
                        ' ENTERING FLUID PROPERTIES
                        dcEGLYM = iPctGlyVol * 1.1152 / (iPctGlyVol * 1.1152 + (100 - iPctGlyVol) * 1)
                        lstFluidProperties = GetFluidPropertiesEG(dblCEFTK, dcEGLYM)

                    ElseIf strFluidType = "PG" Then
                        '*********************************************************
                        'PG GLY VOL FRACTION = percent/100 * 1.04385/( percent/100 * 1.04385 + (1-percent/100) * 1)
                        '   where percent/100 = decimal fraction of glycol, 
                        '         1.04385 =  grav.PG/grav.H2O @ 50°F,
                        '         1  =  grav. H2O @ 50°F
                        ' ENTERING FLUID PROPERTIES
                        dcPGLYM = iPctGlyVol * 1.04385 / (iPctGlyVol * 1.04385 + (100 - iPctGlyVol) * 1)
                        lstFluidProperties = GetFluidPropertiesPG(dblCEFTK, dcPGLYM)

                    End If

                    'GET AIR-SIDE THERMAL RESISTANCE
                    GetAirsideThermalResistence(drHW_Data.Item("Af"), drHW_Data.Item("CO"))

                    'GET FIN THERMAL RESISTANCE
                    lstFinThermalResistance = GetFinThermalResistence(drHW_Data.Item("As"), drHW_Data.Item("Ap"), drHW_Data.Item("KFIN"), drHW_Data.Item("Wx"), drHW_Data.Item("Yf"), drHW_Data.Item("XE_Over_XB"))

                    'GET COIL AIR PRESSURE DROP
                    dblCAPD = GetAirPressureDrop(drHW_Data.Item("Af"), drHW_Data.Item("CPSF"))

                    Dim dblMin As Double = 0.01
                    Dim dblMax As Double = dblMaxGPM
                    Dim dblTry As Double = (dblMax + dblMin) / 2
                    Dim dblEB_Min As Double
                    Dim dblEB_Max As Double
                    Dim dblEB_Try As Double

                    dblEB_Min = GetEnergyBalanceForGPM(dblMin, drHW_Data)
                    dblEB_Max = GetEnergyBalanceForGPM(dblMax, drHW_Data)
                    dblEB_Try = GetEnergyBalanceForGPM(dblTry, drHW_Data)


                    Dim dblBestVal As Double = 0
                    Dim dblBestEB As Double = 0
                    Dim drResultDataRow As TUDataDataSet.HW_DataRow = Nothing

                    If EvaluateEBResult(dblEB_Min) Then
                        bResultFound = True
                        dblBestVal = dblMin
                        dblBestEB = dblEB_Min
                        drResultDataRow = drHW_Data
                    ElseIf EvaluateEBResult(dblEB_Max) Then
                        bResultFound = True
                        dblBestVal = dblMax
                        dblBestEB = dblEB_Max
                        drResultDataRow = drHW_Data
                    ElseIf EvaluateEBResult(dblEB_Try) Then
                        bResultFound = True
                        dblBestVal = dblTry
                        dblBestEB = dblEB_Try
                        drResultDataRow = drHW_Data
                    End If

                    iTryCounter = 0

                    'EVALUATE ENERGY BALANCE FOR EVERY POSSIBLE GPM but we can do binary since we know that if eb is ok, and higher than 1, then, values lower are going down, but bigger
                    'gpm increases the eb a little more till a limit, that we have as a tolerance that we like less, but is ok.
                    While Not bCalcComplete

                        iTryCounter = iTryCounter + 1


                        ' Bisection assumes the energy balance changes monotonically with GPM: it
                        ' falls as GPM rises in the LWT method and rises for the others. When
                        ' neither bracket holds a crossing of 1, the current try is evaluated once
                        ' more and the loop ends.
                        If bLWTMethod Then
                            'lwt decreases when gpm increases
                            If dblEB_Min > 1 And dblEB_Try < 1 Then
                                dblMax = dblTry
                                dblEB_Max = dblEB_Try
                                dblTry = (dblMax + dblMin) / 2

                            ElseIf dblEB_Try > 1 AndAlso dblEB_Max < 1 Then
                                dblMin = dblTry
                                dblEB_Min = dblEB_Try
                                dblTry = (dblMax + dblMin) / 2

                            Else
                                bCalcComplete = True

                            End If

                        Else
                            'lat, gptm, mbh increases when gpm increases
                            If dblEB_Min < 1 And dblEB_Try > 1 Then
                                dblMax = dblTry
                                dblEB_Max = dblEB_Try
                                dblTry = (dblMax + dblMin) / 2

                            ElseIf dblEB_Try < 1 AndAlso dblEB_Max > 1 Then
                                dblMin = dblTry
                                dblEB_Min = dblEB_Try
                                dblTry = (dblMax + dblMin) / 2

                            Else
                                bCalcComplete = True
                            End If
                        End If


                        dblEB_Try = GetEnergyBalanceForGPM(dblTry, drHW_Data)

                        If EvaluateEBResult(dblEB_Try) Then
                            If Math.Abs(1 - dblEB_Try) < Math.Abs(1 - dblBestEB) Then
                                bResultFound = True
                                dblBestVal = dblTry
                                dblBestEB = dblEB_Try
                                drResultDataRow = drHW_Data
                            End If
                        End If

                        'Since it can be a very small number, << that iteration 1% is not working
                        If (dblMax - dblTry) <= dblTolerance Or (dblTry - dblMin) <= dblTolerance Then
                            ' With a bracket of 0.01 to 10, about 13 halvings bring the try within
                            ' 0.001 of an end. Unlike the incremental search, this loop does not
                            ' check the row time limit.
                            bCalcComplete = True
                        End If

                    End While

                    If bResultFound Then
                        'Results for Energy balance are for this best GPM
                        GetEnergyBalanceForGPM(dblBestVal, drResultDataRow)

                        'Adding the results for this row of data to the final ListOfResults                 
                        If bLATMethod Then
                            GetEnergyBalanceLAT_Method(drResultDataRow.Item("Nc"), drResultDataRow.Item("NROW"), dblBestVal, True)
                        ElseIf bLWTMethod Then
                            GetEnergyBalanceLWT_Method(drResultDataRow.Item("Nc"), drResultDataRow.Item("NROW"), dblBestVal, True)
                        ElseIf bMBHMethod Then
                            GetEnergyBalanceMBH_Method(drResultDataRow.Item("Nc"), drResultDataRow.Item("NROW"), dblBestVal, True)
                        Else
                            GetEnergyBalance(drResultDataRow.Item("Nc"), drResultDataRow.Item("NROW"), dblBestVal, True)
                        End If
                    End If

                Catch ex As Exception
                    Call ProgramTracer.TraceOut("Error in GPM HW Calc:  " & ex.Message)
                    Call HandleException(ex, False, True, "HWCalculations Calculate")
                End Try
            End If
        Next
        Return Me.HWCalcResults
    End Function

    ''' <summary>
    ''' The order is fixed: the Colburn factor reads the Reynolds number just computed, the film
    ''' term reads dblJW, the pressure drop reads the mass flow rate, and dblK reads dblRW. The
    ''' caller must already have set the fluid properties, dblRA, dblDENSA and the fin resistance
    ''' for this row. The chosen energy balance method also overwrites dcCLFT or dcCLAT.
    ''' </summary>
    Public Function GetEnergyBalanceForGPM(ByVal dblGPM As Double, ByVal drHW_Data As HW_DataRow) As Double
        'This one is called when no results are found but for performance reasons, 
        'calculations are stopped before getting the energy balance, just after calculations fail
        lstReynoldsNbrValues = GetReynoldsNbrValues(drHW_Data.Item("Nc"), drHW_Data.Item("Di"), dblGPM)
        dblJW = GetColburnHeatXferFactor(drHW_Data.Item("Lt"), drHW_Data.Item("Di"))
        dblRW = GetWaterFilmCoefficient(drHW_Data.Item("B"), drHW_Data.Item("Di"))
        dblCFPD = GetFluidPressureDrop(drHW_Data.Item("Di"), drHW_Data.Item("Hdf"), drHW_Data.Item("Tubl"), dblGPM)
        dblK = GetTotalThermalResistance(drHW_Data.Item("As"), drHW_Data.Item("Ap"), drHW_Data.Item("Rtube"))

        Dim EBVal As Decimal = 0
        If bLATMethod Then
            EBVal = GetEnergyBalanceLAT_Method(drHW_Data.Item("Nc"), drHW_Data.Item("NROW"), dblGPM, False)
        ElseIf bLWTMethod Then
            EBVal = GetEnergyBalanceLWT_Method(drHW_Data.Item("Nc"), drHW_Data.Item("NROW"), dblGPM, False)
        ElseIf bMBHMethod Then
            EBVal = GetEnergyBalanceMBH_Method(drHW_Data.Item("Nc"), drHW_Data.Item("NROW"), dblGPM, False)
        Else
            EBVal = GetEnergyBalance(drHW_Data.Item("Nc"), drHW_Data.Item("NROW"), dblGPM, False)
        End If
        Return EBVal
    End Function

    ''' <summary>
    ''' Inclusive at both ends; the Double is compared with the Decimal bounds 0.9990 and 1.0010.
    ''' </summary>
    Public Function EvaluateEBResult(ByVal dEBVal As Double) As Boolean
        If dEBVal >= dcMinEnergyBalance AndAlso dEBVal <= dcMaxEnergyBalance Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' The returned list is the field lstFluidProperties itself, cleared and refilled with one
    ''' entry, so callers that assign the result get the same instance.
    ''' </summary>
    Public Function GetFluidPropertiesWTR(ByVal dblCEFTK As Double) As List(Of FluidProperties)
        Dim fpValue As FluidProperties
        fpValue = New FluidProperties
        fpValue.dblKF = 0.3081761 + (0.0007151885 * dcCEFT) - (0.000001800751 * (dcCEFT ^ 2)) + (0.000000001610345 * (dcCEFT ^ 3)) 'Fluid Thermal Conductivity
        fpValue.dblVISCF = 4.497026 - (0.04399747 * dcCEFT) + (0.0001810253 * (dcCEFT ^ 2)) - _
                           (0.0000002758469 * (dcCEFT ^ 3))  'Fluid Viscosity
        fpValue.dblDENSFL = (0.87289601 + (0.0011361723 * dblCEFTK) - (0.0000024349197 * (dblCEFTK ^ 2))) * 62.43 'Fluid Density
        'Fluid Specific Heat. For Water it is always 1--should not look it like that by reading the equation!
        fpValue.dblCPF = 1
        ' Prandtl = cp × viscosity / conductivity from the entry just built; with cp fixed at 1 it
        ' is viscosity / conductivity.
        fpValue.dblPrandtl = (fpValue.dblCPF * fpValue.dblVISCF / fpValue.dblKF)
        lstFluidProperties.Clear()
        lstFluidProperties.Add(fpValue)

        Return lstFluidProperties
    End Function

    Public Function GetFluidPropertiesEG(ByVal dblCEFTK As Double, ByVal dcEGLYM As Decimal) As List(Of FluidProperties)
        Dim fpValue As FluidProperties
        fpValue = New FluidProperties
        fpValue.dblKF = 0.577789205 * (0.83818 - (1.3762 * dcEGLYM) - (20.838613499999997 / dblCEFTK) + (1.0772 * dcEGLYM * 273.15 / dblCEFTK) - (0.20174 * (273.15 / dblCEFTK) ^ 2))
        fpValue.dblVISCF = (2419.088310502 * Math.Exp(-4.63024 - (2.14817 * dcEGLYM) - (3469.2945389999995 / dblCEFTK) + (5.40536 * dcEGLYM * 273.15 / dblCEFTK) + (10.9899 * (273.15 / dblCEFTK) ^ 2)))
        fpValue.dblDENSFL = 0.062428 * (658.49825 - (54.81501 * dcEGLYM) + (181567.29285449997 / dblCEFTK) + (232.72605 * dcEGLYM * 273.15 / dblCEFTK) - (322.61661 * (273.15 / dblCEFTK) ^ 2))
        fpValue.dblCPF = 0.238845897 * (5.36449 + (0.78863 * dcEGLYM) - (707.4612314999999 / dblCEFTK) - (2.73187 * dcEGLYM * 273.15 / dblCEFTK) + (1.43759 * (273.15 / dblCEFTK) ^ 2))
        fpValue.dblPrandtl = (fpValue.dblCPF * fpValue.dblVISCF / fpValue.dblKF)
        lstFluidProperties.Clear()
        lstFluidProperties.Add(fpValue)
        Return lstFluidProperties
    End Function

    Public Function GetFluidPropertiesPG(ByVal dblCEFTK As Double, ByVal dcPGLYM As Decimal) As List(Of FluidProperties)
        Dim fpValue As FluidProperties
        fpValue = New FluidProperties
        fpValue.dblKF = 0.577789205 * (1.18886 - (1.4911 * dcPGLYM) - (190.33638299999998 / dblCEFTK) + (1.13633 * dcPGLYM * 273.15 / dblCEFTK) + (0.06735 * (273.15 / dblCEFTK) ^ 2))
        fpValue.dblVISCF = (2419.088310502 * Math.Exp(-1.02798 - (10.03298 * dcPGLYM) - (5445.2370555 / dblCEFTK) + (14.65802 * dcPGLYM * 273.15 / dblCEFTK) + (14.6205 * (273.15 / dblCEFTK) ^ 2)))
        fpValue.dblDENSFL = 0.062428 * (508.41109 - (182.4082 * dcPGLYM) + (263798.7288705 / dblCEFTK) + (280.29104 * dcPGLYM * 273.15 / dblCEFTK) - (472.2251 * (273.15 / dblCEFTK) ^ 2))
        fpValue.dblCPF = 0.238845897 * (4.47642 + (0.60863 * dcPGLYM) - (195.29405549999998 / dblCEFTK) - (1.93855 * dcPGLYM * 273.15 / dblCEFTK) + (0.47873 * (273.15 / dblCEFTK) ^ 2))
        fpValue.dblPrandtl = (fpValue.dblCPF * fpValue.dblVISCF / fpValue.dblKF)
        lstFluidProperties.Clear()
        lstFluidProperties.Add(fpValue)
        Return lstFluidProperties
    End Function

    ''' <summary>
    ''' Returns the list unchanged when no fluid properties are loaded. Per-circuit mass flow
    ''' example: 2 GPM over 1 circuit at density 60 gives 8.0208 × 2 × 60 ≈ 962.5. The list is
    ''' cleared first, so it holds only the values for this GPM.
    ''' </summary>
    Public Function GetReynoldsNbrValues(ByVal iNbrCircuits As Integer, ByVal dblInnerDiameter As Double, ByVal dblGPM As Double) As List(Of ReynoldsNbrValues)
        If lstFluidProperties.Count > 0 Then
            Dim fpValue As FluidProperties = lstFluidProperties(lstFluidProperties.Count - 1)
            Dim rvValue As ReynoldsNbrValues
            rvValue = New ReynoldsNbrValues
            rvValue.dblMFR = 8.020833336 * (dblGPM / iNbrCircuits) * fpValue.dblDENSFL          'Mass Flow Rate
            rvValue.dblVFL = dblGPM / (iNbrCircuits * 448.86 * (0.00545415 * dblInnerDiameter ^ 2))  'Flow Velocity
            rvValue.dblMVEL = rvValue.dblMFR / (Math.PI * dblInnerDiameter ^ 2 / 4 / 144)      'Mass velocity
            rvValue.dblRE = dblInnerDiameter * rvValue.dblMVEL / (12 * fpValue.dblVISCF)             'Reynolds number
            lstReynoldsNbrValues.Clear()
            lstReynoldsNbrValues.Add(rvValue)
        End If
        Return lstReynoldsNbrValues
    End Function

    ''' <summary>
    ''' As applied in GetColburnHeatXferFactor: ln j = c0 + c1·ln Re + c2·(ln Re)² + (c3 + c4·ln Re
    ''' + c5·(ln Re)²)·ln(Lt/Di). ReDim (3) makes four slots; only 0 to 2 are filled and read.
    ''' </summary>
    Public Sub FillHeatTransferFactors()
        'lstHeatXferFactors(TUBE_ROW, COEFF):   TUBE_ROW= 0 (Laminar Flow)
        '                                       TUBE_ROW= 1 (Transitional Flow)
        '                                       TUBE_ROW= 2 (Turbulent Flow)
        '                                       COEFF = 0, 1, 2 (first orders for laminar flow)
        '                                             = 3, 4, 5 (second orders for transitional or turbulent)
        ReDim lstHeatXferFactors(3)

        lstHeatXferFactors(0) = {0.620576, -0.66666, 0, -0.33333, 0, 0}
        lstHeatXferFactors(1) = {23.9147, -6.2352, 0.329875, -11.359, 2.461, -0.1333}
        lstHeatXferFactors(2) = {-5.2036, 0.073562, -0.01184, 0, 0, 0}
    End Sub

    Public Function GetColburnHeatXferFactor(ByVal dblFinnedWidth As Double, ByVal dblInnerDiameter As Double) As Double
        Dim dblJWReturn As Double = dblJW
        Dim rvValue As ReynoldsNbrValues
        'Every time this results is asked, there's only 1 element in the list
        If lstReynoldsNbrValues.Count = 0 Then
            Return dblJWReturn
        End If

        rvValue = lstReynoldsNbrValues(lstReynoldsNbrValues.Count - 1)

        Dim arrJ() As Double = Nothing
        ' exp1 and exp2 are Decimal, so a non-finite logarithm (from a Reynolds number of zero or
        ' below) cannot be stored and the assignment throws. The row loops catch the exception and
        ' the row gives no result.
        Dim exp1, exp2 As Decimal
        ' At the boundaries, a Re of exactly 2100 uses the transitional set and exactly 10000 uses
        ' the turbulent set.
        If rvValue.dblRE < 2100 Then
            'Re < 2100 Laminar flow
            arrJ = lstHeatXferFactors(0)
        ElseIf rvValue.dblRE < 10000 Then
            'Re between 2100 and 10000 is transition. So it's a combination of laminar and turbulent (but let's not average...)
            'It's suggested to use this one, that will give you a higher heat transfer and higher pressure drop then laminar
            arrJ = lstHeatXferFactors(1)
        Else
            'Re above 10000 is turbulent flow
            arrJ = lstHeatXferFactors(2)
        End If

        exp1 = arrJ(0) + arrJ(1) * Math.Log(rvValue.dblRE) + arrJ(2) * Math.Log(rvValue.dblRE) ^ 2
        exp2 = (arrJ(3) + arrJ(4) * Math.Log(rvValue.dblRE) + arrJ(5) * Math.Log(rvValue.dblRE) ^ 2) * Math.Log(dblFinnedWidth / dblInnerDiameter)
        dblJWReturn = Math.Exp(exp1 + exp2)
        Return dblJWReturn
    End Function

    ''' <summary>
    ''' Returns B divided by 12·jw·Re·Pr^(1/3)·kf/Di, which GetTotalThermalResistance adds to the
    ''' other resistances. It must run after GetColburnHeatXferFactor for the same Reynolds number,
    ''' because it reads dblJW.
    ''' </summary>
    Public Function GetWaterFilmCoefficient(ByVal dblRatioAoToAi As Double, ByVal dblInnerDiameter As Double) As Double
        Dim dblRWReturn As Double = dblRW
        ' Without fluid or Reynolds values, the previous dblRW is returned as it stands.
        If lstFluidProperties.Count = 0 OrElse lstReynoldsNbrValues.Count = 0 Then
            Return dblRWReturn
        End If
        Dim fpValue As FluidProperties = lstFluidProperties(lstFluidProperties.Count - 1)    'We always get the last of the list
        Dim rvValue As ReynoldsNbrValues = lstReynoldsNbrValues(lstReynoldsNbrValues.Count - 1)
        Dim denominator As Double
        denominator = 12 * dblJW * rvValue.dblRE * fpValue.dblPrandtl ^ (1 / 3) * fpValue.dblKF / dblInnerDiameter    'Tube-Side Film Coefficient
        dblRWReturn = dblRatioAoToAi / denominator
        Return dblRWReturn
    End Function

    ''' <summary>
    ''' Pressure drop = straight-tube drop × Tubl × 2.3, plus a header loss of GPM² × Hdf. For
    ''' example, 2 GPM with Hdf 0.05 adds 0.2 to the tube part. The tube part uses the per-circuit
    ''' mass flow rate, so GetReynoldsNbrValues must have run for this GPM.
    ''' </summary>
    Public Function GetFluidPressureDrop(ByVal dblInnerDiameter As Double, ByVal dblHdrPressureLossFactor As Double, ByVal dblStraightTubeEquiv As Double, ByVal dblGPM As Double) As Double
        Dim dblCFPDReturn As Double = dblCFPD
        ' Without fluid or Reynolds values, the previous dblCFPD is returned as it stands.
        If lstFluidProperties.Count = 0 OrElse lstReynoldsNbrValues.Count = 0 Then Return dblCFPDReturn
        Dim fpValue As FluidProperties = lstFluidProperties(lstFluidProperties.Count - 1)    'We always get the last of the list
        Dim rvValue As ReynoldsNbrValues = lstReynoldsNbrValues(lstReynoldsNbrValues.Count - 1)
        '*********************************************************
        'Coil Fluid Pressure Drop Straight Tube
        Dim dblSTCFPD As Double
        dblSTCFPD = (0.0000004846 * (rvValue.dblMFR ^ 1.77) * fpValue.dblVISCF ^ 0.23) /
                    (dblInnerDiameter ^ 4.77 * fpValue.dblDENSFL)     'Fluid Pressure Drop Straight Tube derived from ASHRAE HVAC Design Manual,
        'Page 1.10, Fig. 2  @ Re of 4000

        '*********************************************************
        'Header Pressure Loss
        Dim dblHDRPL As Double
        dblHDRPL = dblGPM ^ 2 * dblHdrPressureLossFactor

        '*********************************************************
        'Coil Fluid Pressure Drop
        dblCFPDReturn = (dblSTCFPD * dblStraightTubeEquiv * 2.3) + dblHDRPL

        Return dblCFPDReturn
    End Function

    ''' <summary>
    ''' Air density comes from altitude through an ideal-gas form. At altitude 0 and an EAT of 70 it
    ''' is 2116 / (53.35 × 530) ≈ 0.07483, so the ratio dblDENSA / 0.07483 scales the drop by about
    ''' 1 there. This also sets dblDENSA, which every energy balance reads, so it must run for the
    ''' row before them.
    ''' </summary>
    Public Function GetAirPressureDrop(ByVal dblCoilFaceArea As Double, ByVal dblCoilStaticPressureDropFactor As Double) As Double
        'dblCAPD = coil air pressure drop (in WG)
        dblDENSA = ((14.69429 - (0.000527292 * iAltitude) + (0.000000006838516 * iAltitude ^ 2)) * 144) / (53.35 * (460 + dcCEAT))   'Density of Air (lbs/ft3)
        ' The air drop uses iMaxAirflow, while the air-side heat transfer and heat use
        ' iCoilHeatingFlow.
        dblCAPD = dblDENSA / 0.07483 * dblCoilStaticPressureDropFactor * (iMaxAirflow / dblCoilFaceArea) ^ 1.65
        Return dblCAPD
    End Function

    ''' <summary>
    ''' Sets dblRA and dblFA as fields instead of returning them. GetFinThermalResistence reads
    ''' dblRA, so this must run first. For example, an airflow of 400 over a face area of 1 gives
    ''' 400^(-5/8) ≈ 0.0236, so dblRA ≈ 0.0236 × CO.
    ''' </summary>
    Public Sub GetAirsideThermalResistence(ByVal dblCoilFaceArea As Double, ByVal dblAirThermalResistance As Double)
        '*******************************************************************
        '*******************************************************************
        '          Air-Side Thermal Resistance
        '*******************************************************************
        '*******************************************************************
        Dim dblAFM As Double        'Air face velocity
        dblAFM = iCoilHeatingFlow / dblCoilFaceArea       'iCoilHeatingFlow = CFM/sqft

        '*******************************************************************
        'Air-Side Film Resistance
        dblRA = dblAirThermalResistance * (dblAFM) ^ -(5 / 8)

        '*******************************************************************
        'Air-Side Film Coefficient
        dblFA = 1 / dblRA     'Overall Air Side Thermal Transmittance

    End Sub

    ''' <summary>
    ''' Appends to lstFinThermalResistance without clearing it, so the list grows by one entry per
    ''' row; every reader takes the last element.
    ''' </summary>
    Public Function GetFinThermalResistence(ByVal dblNetFinArea As Double, ByVal dblNetPrimaryArea As Double, ByVal dcFinThermalConductivity As Decimal, ByVal dblWx As Double, ByVal dblFinThickness As Double, ByVal dblXE_Over_XB As Double) As List(Of FinThermalResistance)
        '*******************************************************************
        '*******************************************************************
        '          Fin Thermal Resistance for Water Side
        '*******************************************************************
        '*******************************************************************

        '*******************************************************************
        'dblWATANG=WTang
        Dim dblWATANG As Double
        ' Reads dblRA, so GetAirsideThermalResistence must have run for this row.
        dblWATANG = dblWx * Math.Sqrt(1 / (6 * dblRA * dcFinThermalConductivity * dblFinThickness))

        Dim A As Double
        Dim B As Double
        Dim C As Double
        Dim D As Double
        'Calculating Coefficients for all orders of Fin Thermal Resistance of Water Side
        A = 3.0598 - (2.308 * dblXE_Over_XB) + (0.8308 * dblXE_Over_XB ^ 2) - (0.09570001 * dblXE_Over_XB ^ 3)
        B = -6.957 + (7.8022 * dblXE_Over_XB) - (2.8187 * dblXE_Over_XB ^ 2) + (0.32349 * dblXE_Over_XB ^ 3)
        C = 7.214 - (8.599 * dblXE_Over_XB) + (3.098 * dblXE_Over_XB ^ 2) - (0.3568 * dblXE_Over_XB ^ 3)
        D = -2.49 + (2.99 * dblXE_Over_XB) - (1.078 * dblXE_Over_XB ^ 2) + (0.1247 * dblXE_Over_XB ^ 3)

        '*******************************************************************
        'Fin Efficiency
        Dim frValue As FinThermalResistance
        frValue = New FinThermalResistance
        ' Fin efficiency is a cubic in dblWATANG whose coefficients A to D are themselves cubics
        ' in XE/XB, scaled by 1.02.
        frValue.dblFINEFF = 1.02 * (A + (B * dblWATANG) + (C * dblWATANG ^ 2) + (D * dblWATANG ^ 3))

        '*******************************************************************
        'Surface Effectiveness
        frValue.dblNU = (frValue.dblFINEFF * dblNetFinArea + dblNetPrimaryArea) / (dblNetFinArea + dblNetPrimaryArea)

        '*******************************************************************
        'Fin Thermal Resistance for Water Side
        frValue.dblRF = (1 - frValue.dblNU) / frValue.dblNU * dblRA
        lstFinThermalResistance.Add(frValue)
        Return lstFinThermalResistance
    End Function

    ''' <summary>
    ''' K = (As + Ap) / (RW + Rtube + RF + RA), and heat is K times the temperature difference. For
    ''' example, areas totalling 50 with resistances summing to 0.01 give K = 5000. It reads dblRW
    ''' and the last fin entry, so both must be current for this GPM and row.
    ''' </summary>
    Public Function GetTotalThermalResistance(ByVal dblNetFinArea As Double, ByVal dblNetPrimaryArea As Double, ByVal dblTubeThermalResistance As Double) As Double
        Dim dblKReturn As Double = dblK
        ' Without a fin entry, the previous dblK is returned as it stands.
        If lstFinThermalResistance.Count = 0 Then
            Return dblKReturn
        End If
        Dim frValue As FinThermalResistance = lstFinThermalResistance(lstFinThermalResistance.Count - 1)
        Dim denominator As Double
        '*********************************************************
        'Overall Thermal Transmittance
        denominator = dblRW + dblTubeThermalResistance + frValue.dblRF + dblRA
        dblKReturn = 1 / denominator * (dblNetFinArea + dblNetPrimaryArea)
        Return dblKReturn
    End Function

    ''' <summary>
    ''' Returns H2/H1 as a Decimal, where H1 is the heat set by the chosen method and H2 = dblK ×
    ''' the mean temperature difference; 1 means both sides agree. With no method flag set, H1 stays
    ''' 0 and the raw H2 is returned. As a side effect, LAT overwrites dcCLFT, LWT overwrites
    ''' dcCLAT, and MBH overwrites both.
    ''' </summary>
    Public Function GetEnergyBalance(ByVal iNbrCircuits As Integer, ByVal iNbrRows As Integer, ByVal dblGPM As Double, ByVal bAddToResults As Boolean) As Decimal
        Dim dblCPF As Double = 0          'Fluid Specific Heat
        Dim dblD1 As Double = 0           'Temperature Difference at Hot-Side
        Dim dblD2 As Double = 0           'Temperature Difference at Cold-Side
        Dim dblDENSFL As Double = 0       'Fluid Density
        Dim dblH1 As Double = 0           'Total Heat Exchanged (water condensate)
        Dim dblH2 As Double = 0           'Total Heat Exchanged (air evaporate)
        Dim dblMTD As Double = 0          'Log Mean Temperature Difference
        Dim dblResult As Double = 0       'This is the calculated Energy Balance Result

        'Get the last value for Fluid properties, Reynolds number and Fin TR because this value corresponds 
        'to the one applied to this try--check if there are 2 values in lists!
        If lstFluidProperties.Count > 0 Then
            Dim fpValue As FluidProperties = lstFluidProperties(lstFluidProperties.Count - 1)
            dblDENSFL = fpValue.dblDENSFL
            dblCPF = fpValue.dblCPF
        End If

        If bLATMethod Then
            ' Air-side heat = airflow × density × 60 × 0.24 × (LAT − EAT). For example, 400 ×
            ' 0.075 × 60 × 0.24 × 30 = 12,960.
            dblH1 = iCoilHeatingFlow * dblDENSA * 60 * 0.24 * (dcCLAT - dcCEAT)   'Total Heat Exchanged (air condensate)

            '*********************************************************
            'Coil Leaving Fluid Temp
            dcCLFT = dcCEFT - (dblH1 / (8.020001 * dblGPM * dblDENSFL * dblCPF))  'Temperature Difference at Cold-Side: EWT-LWT
            '*********************************************************

        ElseIf bLWTMethod Then
            ' Fluid-side heat = 8.020001 × GPM × density × cp × (EWT − LWT). For example, 2 GPM
            ' with density 60, cp 1 and a 10° drop gives 9,624.
            dblH1 = (dcCEFT - dcCLFT) * 8.020001 * dblGPM * dblDENSFL * dblCPF       'Total Heat Exchanged (water condensate)

            '*********************************************************
            'Coil Leaving Air Temp
            dcCLAT = dcCEAT + (dblH1 / (CDbl(dblDENSA * 0.24 * 60) * iCoilHeatingFlow))  'Temperature Difference at Hot-Side: LDB-EDB
            '*********************************************************

        ElseIf bMBHMethod Then
            dblH1 = dblCapacity * 1000     'Total Heat Exchanged (water condensate)

            '*********************************************************
            'Coil Leaving Air Temp
            dcCLAT = (dblCapacity * 1000 / (iCoilHeatingFlow * dblDENSA * CDbl(60) * CDbl(0.24))) + dcCEAT   'Temperature Difference at Hot-Side: LDB-EDB
            '*********************************************************

            '*********************************************************
            'Coil Leaving Fluid Temp
            dcCLFT = dcCEFT - (dblH1 / (8.020001 * dblGPM * dblDENSFL * dblCPF))  'Temperature Difference at Cold-Side: EWT-LWT
            '*********************************************************
        End If

        ' D1 is the difference at the fluid-inlet / air-outlet end and D2 at the fluid-outlet /
        ' air-inlet end. A negative difference is clamped to 0.0001 so the logarithm below keeps a
        ' positive argument.
        If dcCEFT - dcCLAT < 0 Then
            dblD1 = 0.0001
        Else
            dblD1 = CDbl(dcCEFT - dcCLAT)
        End If

        If dcCLFT - dcCEAT < 0 Then
            dblD2 = 0.0001
        Else
            dblD2 = CDbl(dcCLFT - dcCEAT)
        End If

        ' For ratios between 0.99 and 1.1 the arithmetic mean replaces the log mean, which would
        ' be 0/0 at a ratio of 1. For example, D1 = 100 and D2 = 50 give 50 / ln 2 ≈ 72.1.
        If dblD1 / dblD2 > 1.1 Then
            dblMTD = (dblD1 - dblD2) / (Math.Log(dblD1 / dblD2))
        ElseIf dblD1 / dblD2 < 0.99 Then
            dblMTD = (dblD2 - dblD1) / (Math.Log(dblD2 / dblD1))
        Else
            dblMTD = (dblD1 + dblD2) / 2
        End If
        dblH2 = dblK * dblMTD

        ' A non-positive H1 returns H2 itself, which lands outside the 0.999–1.001 band unless H2
        ' happens to be near 1.
        If dblH1 > 0 Then
            dblResult = dblH2 / dblH1
        Else
            dblResult = dblH2
        End If
        Dim dcResult As Decimal = dblResult

        'ENERGY BALANCE, mainly calculated in LWT method
        If bAddToResults Then
            ' Results are kept only when pressure drop and flow are within the project limits; a
            ' GPM above dblMaxGPM or a drop above dblMaxCFPD adds nothing.
            If dblCFPD <= dblMaxCFPD AndAlso dblGPM <= dblMaxGPM Then
                Dim iRowCalcTime As Integer = Me.GetRowCalcTime
                Dim result As HWCalcResults = New HWCalcResults(iNbrCircuits, iNbrRows, Math.Round(dblH1 / 1000, 1), _
                                                                Math.Round(CDbl(dcCLAT), 1), _
                                                                Math.Round(CDbl(dcCLFT), 1), _
                                                                Math.Round(CDbl(dblCFPD), 2), _
                                                                Math.Round(CDbl(dblCAPD), 2), _
                                                                Math.Round(dblGPM, 2), _
                                                                iRowCalcTime)
                Me.HWCalcResults.Add(result)
            End If   'The values that don't comply by pass to the next
        End If

        Return dcResult
    End Function

    Public Function GetEnergyBalanceGPM_Method(ByVal iNbrCircuits As Integer, ByVal iNbrRows As Integer, ByVal dblGPM As Double, ByVal bAddToResults As Boolean, _
    Optional ByVal bDebug As Boolean = False) As ObservableCollection(Of HWCalcResults)
        Dim dblCPF As Double = 0          'Fluid Specific Heat
        Dim dblD1 As Double = 0           'Temperature Difference at Hot-Side
        Dim dblD2 As Double = 0           'Temperature Difference at Cold-Side
        Dim dblDENSFL As Double = 0       'Fluid Density
        'Initialize at one is good because if something changes it, it will run the "while" loop
        'but we want to avoid having eb=? for if the calculation is interrupted, etc
        Dim dblH1 As Double = 1           'Total Heat Exchanged (water condensate)
        Dim dblH2 As Double = 0           'Total Heat Exchanged (air evaporate)
        Dim dblMTD As Double = 0          'Log Mean Temperature Difference
        Dim dcLAT_New As Decimal = 0      'New LAT, calculated based on BH1
        Dim dcLWT_New As Decimal = 0      'New LWT, calculated based on BH1
        Dim dblTEMP As Double = Decimal.Add(dcMaxEnergyBalance, Decimal.One)    'to start the loop, it can not be 1, so whatever number higher than that
        Dim dblFinalMBH As Double = 0     'We calculated the final mbh in kbtu/h
        Dim strDebug As String = ""

        'Get the last value for Fluid properties, Reynolds number and Fin TR because this value corresponds 
        'to the one applied to this try--check if there are 2 values in lists! 
        If lstFluidProperties.Count > 0 Then
            Dim fpValue As FluidProperties = lstFluidProperties(lstFluidProperties.Count - 1)
            dblDENSFL = fpValue.dblDENSFL
            dblCPF = fpValue.dblCPF
        End If

        ' dblTEMP starts at 2.001 (dcMaxEnergyBalance + 1), so the loop always runs at least once
        ' unless the row time limit is already spent. Each pass derives leaving air and fluid
        ' temperatures from the trial heat dblH1, computes the log-mean heat dblH2, and nudges
        ' dblH1 until H2/H1 falls within 0.999 to 1.001. Both non-exit branches leave dblTEMP
        ' above 1, so only the band, an exception or the time limit ends the loop.
        While dblTEMP > 1 AndAlso Me.ContinueRowCalculations()     'we start loop with more than 1, and it decreases till we find it
            'Why I do this? So we guarantee that when eb=1 it stops. But the first time, it will not do it cause it's higher

            Try
                '******************************************************
                'Coil Leaving Air Temp
                'This makes dblH1 go down and dblH2 up wihtin each loop
                dcLAT_New = dcCEAT + (dblH1 / (CDbl(dblDENSA * 0.24 * 60) * iCoilHeatingFlow))  'Temperature Difference at Hot-Side: LDB-EDB

                '******************************************************
                'Coil Leaving Fluid Temp
                dcLWT_New = dcCEFT - (dblH1 / (8.020001 * dblGPM * dblDENSFL * dblCPF))  'Temperature Difference at Cold-Side: EWT-LWT

                ' Uses the same end differences and clamp as GetEnergyBalance, taken from the
                ' trial temperatures of this pass rather than the fields.
                If dcCEFT - dcLAT_New < 0 Then
                    dblD1 = 0.0001
                Else
                    dblD1 = CDbl(dcCEFT - dcLAT_New)
                End If

                If dcLWT_New - dcCEAT < 0 Then
                    dblD2 = 0.0001
                Else
                    dblD2 = CDbl(dcLWT_New - dcCEAT)
                End If

                'Logarithmic Mean Temperature Diff
                If dblD1 / dblD2 > 1.1 Then
                    dblMTD = (dblD1 - dblD2) / (Math.Log(dblD1 / dblD2))
                ElseIf dblD1 / dblD2 < 0.99 Then
                    dblMTD = (dblD2 - dblD1) / (Math.Log(dblD2 / dblD1))
                Else
                    dblMTD = (dblD1 + dblD2) / 2
                End If

                dblH2 = dblK * dblMTD
                If dblH1 > 0 Then
                    dblTEMP = dblH2 / dblH1
                Else
                    dblTEMP = dblH2
                End If

                If dblTEMP >= dcMinEnergyBalance And dblTEMP <= dcMaxEnergyBalance Then
                    Exit While
                ElseIf dblTEMP < dcMinEnergyBalance Then
                    ' Each pass moves dblH1 by 0.01 from a start of 1, so reaching a heat of
                    ' 20,000 takes about 2,000,000 passes, and the row time limit is what bounds
                    ' the search. Setting dblTEMP to 2 keeps the While condition true after a step
                    ' down.
                    dblH1 = dblH1 - 0.01
                    'making eb 2 then it will not add one and repeat and ask for dblMTD where there's a potential error
                    dblTEMP = 2
                ElseIf dblTEMP > dcMaxEnergyBalance Then
                    dblH1 = dblH1 + 0.01
                End If
            Catch ex As Exception
                'If there's any error in this calculation, it's probably because of Math.Log(dblD1 / dblD2) with negative numbers which means that 
                'this gpm is too low

                bAddToResults = False
                ' Any exception ends the search for this GPM and drops the result; dblTEMP keeps
                ' its last value and the debug trace still runs.
                Exit While
            End Try

        End While

        ' The reported capacity is the mean of the fluid-side and log-mean heats divided by 1000.
        ' For example, H1 = 20,000 and H2 = 20,010 give 20.0.
        dblFinalMBH = (dblH2 + dblH1) / 2 / 1000    'Expressing Capacity in MBH

        'ENERGY BALANCE
        If dblTEMP < dcMinEnergyBalance OrElse dblTEMP > dcMaxEnergyBalance Then
            bAddToResults = False
        End If

        If bAddToResults Then
            'Checking if headerpressure is not higher than the max
            If dblCFPD <= dblMaxCFPD AndAlso dblGPM <= dblMaxGPM Then
                Dim iRowCalcTime As Integer = Me.GetRowCalcTime
                Dim result As HWCalcResults = New HWCalcResults(iNbrCircuits, iNbrRows, Math.Round(dblFinalMBH, 1), _
                                                            Math.Round(CDbl(dcLAT_New), 1), _
                                                            Math.Round(CDbl(dcLWT_New), 1), _
                                                        Math.Round(CDbl(dblCFPD), 2), _
                                                                Math.Round(CDbl(dblCAPD), 2), _
                                                            Math.Round(dblGPM, 2), _
                                                            iRowCalcTime)
                Me.HWCalcResults.Add(result)
            End If   'The values that don't comply by pass to the next
        End If

        'END ENERGY BALANCE   

        If bDebug Then
            strDebug = "===  GetEnergyBalanceGPM_Method(): " & vbCrLf
            strDebug = strDebug & "AddToResults=" & bAddToResults & ", TotalElapsed=" & String.Format("{0}", TotalCalcTimer.Elapsed.TotalSeconds)
            strDebug = strDebug & "RowElapsed=" & String.Format("{0}", Me.GetRowCalcTime) & vbCrLf
            strDebug = strDebug & "dcCLAT_New = " & dcLAT_New & ", dcCLFT_new=" & dcLWT_New & "dblD1=" & dblD1 & ", dblD2=" & dblD2 & vbCrLf
            strDebug = strDebug & "dblMTD=" & dblMTD & ", dblH1=" & dblH1 & ", dblH2=" & dblH2 & ", dblResult=" & dblTEMP & vbCrLf
            strDebug = strDebug & "iNbrCircuits=" & iNbrCircuits & ", iNbrRows=" & iNbrRows & ", dblGPM=" & dblGPM & vbCrLf
            strDebug = strDebug & "dFinalMBH=" & dblFinalMBH & ", dcLAT=" & dcLAT_New & ", dcCLFT=" & dcLWT_New & vbCrLf
            strDebug = strDebug & "dblCFPD=" & dblCFPD & ", dblCAPD=" & dblCAPD
            ProgramTracer.TraceOut(strDebug)
        End If

        Return Me.HWCalcResults
    End Function

    ''' <summary>
    ''' Capacity is fixed at dblCapacity × 1000. dcCLFT is overwritten for each GPM, while the
    ''' leaving air temperature stays local.
    ''' </summary>
    Public Function GetEnergyBalanceMBH_Method(ByVal iNbrCircuits As Integer, ByVal iNbrRows As Integer, ByVal dblGPM As Double, ByVal bAddToResults As Boolean) As Decimal
        Dim dblCPF As Double = 0          'Fluid Specific Heat
        Dim dblD1 As Double = 0           'Temperature Difference at Hot-Side
        Dim dblD2 As Double = 0           'Temperature Difference at Cold-Side
        Dim dblDENSFL As Double = 0       'Fluid Density
        Dim dblH1 As Double = 0           'Total Heat Exchanged (water condensate)
        Dim dblH2 As Double = 0           'Total Heat Exchanged (air evaporate)
        Dim dblMTD As Double = 0          'Log Mean Temperature Difference
        Dim dblResult As Double = 0       'This is the calculated Energy Balance Result
        Dim dcLAT_New As Decimal = 0      'New LAT, calculated based on BH1

        'Get the last value for Fluid properties, Reynolds number and Fin TR because this value corresponds 
        'to the one applied to this try--check if there are 2 values in lists!
        If lstFluidProperties.Count > 0 Then
            Dim fpValue As FluidProperties = lstFluidProperties(lstFluidProperties.Count - 1)
            dblDENSFL = fpValue.dblDENSFL
            dblCPF = fpValue.dblCPF
        End If

        dblH1 = dblCapacity * 1000      'Total Heat Exchanged (water condensate)

        '******************************************************
        'Coil Leaving Air Temp
        dcLAT_New = dblCapacity * 1000 / (iCoilHeatingFlow * dblDENSA * 60 * 0.24) + dcCEAT   'Temperature Difference at Hot-Side: LDB-EDB

        '******************************************************
        'Coil Leaving Fluid Temp
        dcCLFT = dcCEFT - (dblH1 / (8.020001 * dblGPM * dblDENSFL * dblCPF))  'Temperature Difference at Cold-Side: EWT-LWT

        If dcCEFT - dcLAT_New < 0 Then
            dblD1 = 0.0001
        Else
            dblD1 = dcCEFT - dcLAT_New
        End If

        If dcCLFT - dcCEAT < 0 Then
            dblD2 = 0.0001
        Else
            dblD2 = dcCLFT - dcCEAT
        End If

        If dblD1 / dblD2 > 1.1 Then
            dblMTD = (dblD1 - dblD2) / (Math.Log(dblD1 / dblD2))
        ElseIf dblD1 / dblD2 < 0.99 Then
            dblMTD = (dblD2 - dblD1) / (Math.Log(dblD2 / dblD1))
        Else
            dblMTD = (dblD1 + dblD2) / 2
        End If

        dblH2 = dblK * dblMTD

        ' Exact equality is reported as 1 directly, without the division.
        If dblH2 = dblH1 Then
            dblResult = 1
        ElseIf dblH1 > 0 Then
            dblResult = dblH2 / dblH1
        Else
            dblResult = dblH2
        End If
        Dim dcResult As Decimal = dblResult

        'ENERGY BALANCE
        If bAddToResults Then
            'Checking if FPD is not higher than MAX
            dblCFPD = GetFluidPressureDrop(drHW_Data.Item("Di"), drHW_Data.Item("Hdf"), drHW_Data.Item("Tubl"), dblGPM)
            ' The pressure drop just above reads the Shared drHW_Data, which the row loops set as
            ' their loop variable, together with the Reynolds values of the latest GPM evaluated.
            If dblCFPD <= dblMaxCFPD AndAlso dblGPM <= dblMaxGPM Then
                Dim iRowCalcTime As Integer = Me.GetRowCalcTime
                Dim result As HWCalcResults = New HWCalcResults(iNbrCircuits, iNbrRows, Math.Round(dblCapacity, 1), _
                                                                Math.Round(CDbl(dcLAT_New), 1), _
                                                                Math.Round(CDbl(dcCLFT), 1), _
                                                                Math.Round(dblCFPD, 2), Math.Round(dblCAPD, 2), _
                                                                Math.Round(dblGPM, 2), iRowCalcTime)
                Me.HWCalcResults.Add(result)
            End If   'The values that don't comply by pass to the next
        End If
        'END ENERGY BALANCE
        Return dcResult

    End Function

    ''' <summary>
    ''' LAT is fixed and H1 comes from the air side. dcCLFT is overwritten on every call, so after a
    ''' search it reflects the last GPM evaluated.
    ''' </summary>
    Public Function GetEnergyBalanceLAT_Method(ByVal iNbrCircuits As Integer, ByVal iNbrRows As Integer, ByVal dblGPM As Double, ByVal bAddToResults As Boolean) As Decimal
        Dim dblCPF As Double = 0          'Fluid Specific Heat
        Dim dblD1 As Double = 0           'Temperature Difference at Hot-Side
        Dim dblD2 As Double = 0           'Temperature Difference at Cold-Side
        Dim dblDENSFL As Double = 0       'Fluid Density
        Dim dblH1 As Double = 0           'Total Heat Exchanged (water condensate)
        Dim dblH2 As Double = 0           'Total Heat Exchanged (air evaporate)
        Dim dblMTD As Double = 0          'Log Mean Temperature Difference
        Dim dblResult As Double = 0       'This is the calculated Energy Balance Result

        'Get the last value for Fluid properties, Reynolds number and Fin TR because this value corresponds 
        'to the one applied to this try--check if there are 2 values in lists!
        If lstFluidProperties.Count > 0 Then
            Dim fpValue As FluidProperties = lstFluidProperties(lstFluidProperties.Count - 1)
            dblDENSFL = fpValue.dblDENSFL
            dblCPF = fpValue.dblCPF
        End If

        dblH1 = iCoilHeatingFlow * dblDENSA * 60 * 0.24 * (dcCLAT - dcCEAT)     'Total Heat Exchanged (air condensate)

        '*********************************************************
        'Coil Leaving Fluid Temp
        dcCLFT = dcCEFT - (dblH1 / (8.020001 * dblGPM * dblDENSFL * dblCPF))  'Temperature Difference at Cold-Side: EWT-LWT
        '*********************************************************

        If dcCEFT - dcCLAT < 0 Then
            dblD1 = 0.0001
        Else
            dblD1 = CDbl(dcCEFT - dcCLAT)
        End If

        If dcCLFT - dcCEAT < 0 Then
            dblD2 = 0.0001
        Else
            dblD2 = CDbl(dcCLFT - dcCEAT)
        End If

        If dblD1 / dblD2 > 1.1 Then
            dblMTD = (dblD1 - dblD2) / (Math.Log(dblD1 / dblD2))
        ElseIf dblD1 / dblD2 < 0.99 Then
            dblMTD = (dblD2 - dblD1) / (Math.Log(dblD2 / dblD1))
        Else
            dblMTD = (dblD1 + dblD2) / 2
        End If

        dblH2 = dblK * dblMTD

        If dblH2 = dblH1 Then
            dblResult = 1
        ElseIf dblH1 > 0 Then
            dblResult = dblH2 / dblH1
        Else
            dblResult = dblH2
        End If
        Dim dcResult As Decimal = dblResult

        'ENERGY BALANCE
        If bAddToResults Then
            'Checking if FPD is not higher than MAX
            If dblCFPD <= dblMaxCFPD AndAlso dblGPM <= dblMaxGPM Then
                Dim iRowCalcTime As Integer = Me.GetRowCalcTime
                Dim result As HWCalcResults = New HWCalcResults(iNbrCircuits, iNbrRows, Math.Round(dblH1 / 1000, 1), _
                                                                Math.Round(CDbl(dcCLAT), 1), _
                                                                Math.Round(CDbl(dcCLFT), 1), _
                                                                Math.Round(dblCFPD, 2), Math.Round(dblCAPD, 2), _
                                                                Math.Round(dblGPM, 2), iRowCalcTime)
                Me.HWCalcResults.Add(result)
            End If   'The values that don't comply by pass to the next
        End If
        'END ENERGY BALANCE
        Return dcResult
    End Function


    ''' <summary>
    ''' LWT is the fixed input and H1 comes from the fluid-side temperature drop; dcCLAT is
    ''' overwritten from it on every call.
    ''' </summary>
    Public Function GetEnergyBalanceLWT_Method(ByVal iNbrCircuits As Integer, ByVal iNbrRows As Integer, ByVal dblGPM As Double, ByVal bAddToResults As Boolean) As Decimal
        Dim dblD1 As Double = 0           'Temperature Difference at Hot-Side
        Dim dblD2 As Double = 0           'Temperature Difference at Cold-Side
        Dim dblDENSFL As Double = 0       'Fluid Density
        Dim dblH1 As Double = 0           'Total Heat Exchanged (water condensate)
        Dim dblH2 As Double = 0           'Total Heat Exchanged (air evaporate)
        Dim dblMTD As Double = 0          'Log Mean Temperature Difference
        Dim dblResult As Double = 0       'This is the calculated Energy Balance Result
        Dim dblCPF As Double = 0          'Fluid Specific Heat

        'Get the last value for Fluid properties, Reynolds number and Fin TR because this value corresponds 
        'to the one applied to this try--check if there are 2 values in lists!
        If lstFluidProperties.Count > 0 Then
            Dim fpValue As FluidProperties = lstFluidProperties(lstFluidProperties.Count - 1)
            dblDENSFL = fpValue.dblDENSFL
            dblCPF = fpValue.dblCPF
        End If

        dblH1 = (dcCEFT - dcCLFT) * 8.020001 * dblGPM * dblDENSFL * dblCPF     'Total Heat Exchanged (water condensate)

        '*********************************************************
        'Coil Leaving Air Temp
        dcCLAT = dcCEAT + (dblH1 / (CDbl(dblDENSA * 0.24 * 60) * iCoilHeatingFlow))  'Temperature Difference at Hot-Side: LDB-EDB
        '*********************************************************

        If dcCEFT - dcCLAT < 0 Then
            dblD1 = 0.0001
        Else
            dblD1 = CDbl(dcCEFT - dcCLAT)
        End If

        If dcCLFT - dcCEAT < 0 Then
            dblD2 = 0.0001
        Else
            dblD2 = CDbl(dcCLFT - dcCEAT)
        End If

        If dblD1 / dblD2 > 1.1 Then
            dblMTD = (dblD1 - dblD2) / (Math.Log(dblD1 / dblD2))
        ElseIf dblD1 / dblD2 < 0.99 Then
            dblMTD = (dblD2 - dblD1) / (Math.Log(dblD2 / dblD1))
        Else
            dblMTD = (dblD1 + dblD2) / 2
        End If

        dblH2 = dblK * dblMTD
        If dblH1 > 0 Then
            dblResult = dblH2 / dblH1
        Else
            dblResult = dblH2
        End If
        Dim dcResult As Decimal = dblResult

        'ENERGY BALANCE
        If bAddToResults Then
            'Checking if FPD is not higher than MAX
            If dblCFPD <= dblMaxCFPD AndAlso dblGPM <= dblMaxGPM Then
                Dim iRowCalcTime As Integer = Me.GetRowCalcTime
                ' Capacity here is the mean of the fluid-side H1 and the log-mean H2 in thousands,
                ' as in the GPM method.
                Dim result As HWCalcResults = New HWCalcResults(iNbrCircuits, iNbrRows, Math.Round((dblH2 + dblH1) / 2 / 1000, 1), _
                                                                Math.Round(CDbl(dcCLAT), 1), _
                                                                Math.Round(CDbl(dcCLFT), 1), _
                                                                Math.Round(dblCFPD, 2), _
                                                                Math.Round(dblCAPD, 2), _
                                                                Math.Round(dblGPM, 2), iRowCalcTime)
                Me.HWCalcResults.Add(result)
            End If   'The values that don't comply by pass to the next
        End If
        'END ENERGY BALANCE
        Return dcResult

    End Function

    ''' <summary>
    ''' Reloads the whole HW_Data table into a new dataset on every call, then filters by model
    ''' prefix, case size and, when iNbrRows &gt; 0, row count. Single quotes in the case size are
    ''' doubled to fit DataTable.Select expression syntax.
    ''' </summary>
    Public Function GetHW_DataRow(ByVal iNbrRows As Integer) As TUDataDataSet.HW_DataRow()
        _TUDataDataSet = New TUDataDataSet
        Dim TUDataDataSet_HW_DataTableAdapter As New TUDataDataSetTableAdapters.HW_DataTableAdapter
        TUDataDataSet_HW_DataTableAdapter.Fill(_TUDataDataSet.HW_Data)

        Me.HW_DataViewSource = New System.Windows.Data.CollectionViewSource
        Dim strHSTMMODEL As String = ""
        If strModel.ToUpper.StartsWith("EST") Then
            strHSTMMODEL = "EST"
        ElseIf strModel.ToUpper.StartsWith("EZT") Then
            strHSTMMODEL = "EZT"
        ElseIf strModel.ToUpper.StartsWith("HVI") Then
            strHSTMMODEL = "HVI"
        ElseIf strModel.ToUpper.StartsWith("QPT") Then
            strHSTMMODEL = "QPT"
        ElseIf strModel.ToUpper.StartsWith("QST") Then
            strHSTMMODEL = "QST"
        End If

        Dim sb As System.Text.StringBuilder
        sb = New System.Text.StringBuilder
        sb.Length = 0
        sb.Append("MDL = '" & strHSTMMODEL & "'")
        sb.Append(" AND CSZ = '" & Replace(strCSZ, "'", "''") & "'")
        If iNbrRows > 0 Then
            sb.Append(" AND NROW = " & iNbrRows.ToString)
        End If
        Me.HW_DataViewSource.Source = Me._TUDataDataSet.HW_Data.Select(sb.ToString)

        ' A typed table's Select builds its array with the typed row type, which is what lets this
        ' cast succeed.
        Dim drRet() = CType(Me.HW_DataViewSource.Source, TUDataDataSet.HW_DataRow())
        Return drRet

    End Function

#End Region

End Class
