Imports SpreadsheetGear
Imports System.Text
Imports System.Math
Imports System.Collections.ObjectModel

''' <summary>
''' Cooling-coil versions of the energy-balance checks. Each compares K times the mean temperature
''' difference with the heat implied by the known temperatures or capacity. A ratio within
''' dcMinEnergyBalance to dcMaxEnergyBalance counts as balanced.
''' </summary>
Public Class CCoilCalculations
  Inherits WaterCoilCalculations

  Public Sub New(inputs As HWCalcInputs)
    MyBase.New(inputs)
  End Sub

  ''' <summary>
  ''' Whichever of the LAT, LWT or MBH flags is set decides which leaving temperature is solved
  ''' for. The method returns K × MTD divided by the heat from the temperatures. With no flag set,
  ''' dblQTot stays 0 and the current leaving temperatures are used unchanged.
  ''' </summary>
  Public Overrides Function GetEnergyBalance(iNbrCircuits As Integer, iNbrRows As Integer, dblGPM As Double, dblFluidConnDia As Double, bAddToResults As Boolean) As Decimal
    Dim dblQTot As Double = 0
    Dim dblD1 As Double = 0
    Dim dblD2 As Double = 0
    Dim dblDENSFL As Double = 0
    Dim dblCPF As Double = 0
    Dim dblQMLDT As Double = 0
    Dim dblMTD As Double = 0
    Dim dblResult As Double = 0

    'get DENSFL AS DOUBLE 'Density of fluid
    'get CPF AS DOUBLE 'Specific heat of fluid
    If lstFluidProperties.Count > 0 Then
      ' The last fluid-properties entry is the one used. With an empty list, density and
      ' specific heat stay 0, so the fluid-side divisions below have a zero divisor.
      With lstFluidProperties(lstFluidProperties.Count - 1)
        dblDENSFL = .dblDENSFL
        dblCPF = .dblCPF
      End With
    End If

    If bLATMethod Then
      'these input values are known: dcCEAT, dcCLAT, iCoilAirFlow, dblMaxGPM
      'solve for the MLFT based on the known input variables.
      dblQTot = iCoilAirFlow * dblDENSA * 60 * 0.24 * (dcCEAT - dcCLAT)
      ' In this mode QTot is positive when the air leaves colder than it entered, and the fluid
      ' then leaves warmer than it entered.
      dcCLFT = dcCEFT + (dblQTot / (8.020001 * dblGPM * dblDENSFL * dblCPF))
    ElseIf bLWTMethod Then
      'these input values are known: dcCEAT, dblMaxGPM, dcCLFT (chilled water leaving temp)
      'solve for the MLAT
      dblQTot = (dcCLFT - dcCEFT) * 8.020001 * dblGPM * dblDENSFL * dblCPF
      dcCLAT = dcCEAT - (dblQTot / (dblDENSA * 0.24 * 60 * iCoilAirFlow))
    ElseIf bMBHMethod Then
      'these input values are known: dcCEAT, dblMaxGPM, dcCLFT (entering water temp)
      'solve for the MLAT and LWT
      dblQTot = dblCapacity * 1000
      dcCLAT = dcCEAT - ((dblCapacity * 1000) / (iCoilAirFlow * dblDENSA * 60 * 0.24))
      dcCLFT = dcCEFT + (dblQTot / (8.020001 * dblGPM * dblDENSFL * dblCPF))
    End If

    ' Differences here are taken as air temperature minus fluid temperature, and a negative one
    ' is clamped to 0.0001.
    If dcCLAT - dcCEFT < 0 Then
      dblD1 = 0.0001
    Else
      dblD1 = dcCLAT - dcCEFT
    End If
    If dcCEAT - dcCLFT < 0 Then
      dblD2 = 0.0001
    Else
      dblD2 = dcCEAT - dcCLFT
    End If

    'If the ratio of the temp differences is > 1.1 or < 0.99, then use LMTD
    'Otherwise, use the average of the differences.
    If dblD1 / dblD2 > 1.1 Then
      dblMTD = (dblD1 - dblD2) / (Log(dblD1 / dblD2))
    ElseIf (dblD1 / dblD2 < 0.99) Then
      dblMTD = (dblD2 - dblD1) / (Log(dblD2 / dblD1))
    Else
      dblMTD = (dblD1 + dblD2) / 2
    End If

    'dblQMLDT is analogous to dblCLDB or BTU/(sFt2-DegF)
    '(from EH Calc - CLMAX=K*AMDT
    dblQMLDT = dblK * dblMTD

    ' A zero or negative QTot returns K × MTD unscaled instead of a ratio. This is the case
    ' whenever QTot came out negative above.
    If dblQTot > 0 Then
      dblResult = dblQMLDT / dblQTot                    'Result should be <= to 1
    Else
      dblResult = dblQMLDT
    End If

    'Add to results if desired
    Dim dcResult As Decimal = dblResult
    ' Either limit check returns before a result is added. Only the air pressure drop check sets
    ' CalculationMessage, and the returned ratio is the same either way.
    If bAddToResults Then
      'Check that we haven't exceeded the air pressure drop limit
      If (dblCAPD > dblMaxAPD) Then
        CalculationMessage = "Cooling coil air pressure drop exceeds 0.25 in w.g."
        Return dcResult
      End If

      'Check that the fluid pressure drop and GPM haven't exceeded limits
      If (dblCFPD > dblMaxCFPD OrElse dblGPM > dblMaxGPM) Then
        Return dcResult
      End If

      'Get the time it takes to calculate this coil item
      Dim iRowCalcTime As Integer = Round(GetRowCalcTime())

      Dim objResults As New CoilCalcResults(iNbrCircuits, iNbrRows,
                                            Round(dblQTot / 1000, 1), Round(CDbl(dcCLAT), 1),
                                            Round(CDbl(dcCLFT), 1), Round(dblCFPD, 2), Round(dblCAPD, 2), Round(dblGPM, 2), iRowCalcTime, dblFluidConnDia)
      objResults.SetAirAndFluidVelocities(Me)

      HWCalcResults.Add(objResults)
    End If

    Return dcResult
  End Function

  ''' <summary>
  ''' For a fixed GPM, this searches for the heat H1 that K times the mean difference (H2) matches
  ''' within the energy-balance limits. A result is added only if the ratio converged and the flow
  ''' and pressure drops are within limits.
  ''' </summary>
  Public Overrides Function GetEnergyBalanceGPM_Method(iNbrCircuits As Integer, iNbrRows As Integer, dblGPM As Double, dblFluidConnDia As Double,
                                    bAddToResults As Boolean, bDebug As Boolean) As ObservableCollection(Of CoilCalcResults)

    Dim dblD1 As Double = 0
    Dim dblD2 As Double = 0
    Dim dblDENSFL As Double = 0
    Dim dblCPF As Double = 0
    Dim dblH1 As Double = 1
    Dim dblH2 As Double = 0
    Dim dblMTD As Double = 0
    ' Starting one above the maximum makes the loop condition true, so at least one pass always
    ' runs.
    Dim dblRatioHigh As Double = dcMaxEnergyBalance + 1
    Dim dblFinalMBH As Double = 0
    ' H1 moves by 1 per pass, so the number of passes grows with the coil's capacity. Apart from
    ' reaching the limits, ContinueRowCalculations is the only bound on the search.
    Dim dblHIncr As Double = 1
    Dim iLoopCounter As Integer = 1
    Dim sbDbug As New StringBuilder

    'get DENSFL AS DOUBLE 'Density of fluid
    'get CPF AS DOUBLE 'Specific heat of fluid
    If lstFluidProperties.Count > 0 Then
      With lstFluidProperties(lstFluidProperties.Count - 1)
        dblDENSFL = .dblDENSFL
        dblCPF = .dblCPF
      End With
    End If

    If CurrentLogLevel = LogLevel.VERBOSE Then
      sbDbug.AppendLine("[ GPM METHOD INPUTS ]")
      sbDbug.AppendLine("MinRatio= " & dcMinEnergyBalance & "MaxRatio=" & dcMaxEnergyBalance)
      sbDbug.AppendLine("H1=" & dblH1 & ", H2=" & dblH2 & ", D1=" & dblD1 & ", D2=" & dblD2 & ", HeatRatio=" & dblRatioHigh)
      sbDbug.AppendLine("MBH=" & dblFinalMBH & ", MTD=" & dblMTD)
    End If

    ' The loop ends in one of three ways: H2/H1 falls inside the energy-balance limits,
    ' ContinueRowCalculations returns False, or any exception is thrown.
    Do While (dblRatioHigh < dcMinEnergyBalance OrElse dblRatioHigh > dcMaxEnergyBalance) AndAlso ContinueRowCalculations()
      Try
        If CurrentLogLevel = LogLevel.VERBOSE Then
          sbDbug.AppendLine("==============")
          sbDbug.AppendLine(String.Format("Loop {0}: (HeatRatio < MinRatio Or > MaxRatio) AND CalcTime < {1} sec", iLoopCounter, RowCalcTimeLimit.TotalSeconds))
          sbDbug.AppendLine("HeatRatio=" & dblRatioHigh & ", H1=" & dblH1 & ", H2=" & dblH2 & ", D1=" & dblD1 & ", D2=" & dblD2)
        End If

        ' Each stream's temperature changes by H1 divided by its capacity rate. For example,
        ' 1000 CFM at density 0.075 gives 1000 × 0.075 × 60 × 0.24 = 1080 per degree of air
        ' change.
        dcCLAT = dcCEAT - (dblH1 / (dblDENSA * 0.24 * 60 * iCoilAirFlow))
        dcCLFT = dcCEFT + (dblH1 / (8.020001 * dblGPM * dblDENSFL * dblCPF))

        ' Clamping to 0.0001 keeps both differences positive, so the ratio and Log below stay
        ' defined when the temperatures cross.
        If dcCLAT - dcCEFT < 0 Then
          dblD1 = 0.0001
        Else
          dblD1 = dcCLAT - dcCEFT
        End If

        If dcCEAT - dcCLFT < 0 Then
          dblD2 = 0.0001
        Else
          dblD2 = dcCEAT - dcCLFT
        End If

        'If the ratio of the temp differences is > 1.1 or < 0.99, then use LMTD
        'Otherwise, use the average of the differences.
        If dblD1 / dblD2 > 1.1 Then
          ' For example, D1 = 20 and D2 = 10 give a ratio of 2 and an MTD of (20 - 10) / ln 2 ≈
          ' 14.43.
          dblMTD = ((dblD1 - dblD2) / (Log(dblD1 / dblD2)))
        ElseIf (dblD1 / dblD2 < 0.99) Then
          dblMTD = ((dblD2 - dblD1) / (Log(dblD2 / dblD1)))
        Else
          ' Near-equal differences use the arithmetic mean because the log form tends to 0/0
          ' there. At D1 = D2 it would divide by Log(1) = 0.
          dblMTD = (dblD1 + dblD2) / 2
        End If

        'dblH2 is analogous to dblCLDB or BTU/(sFt2-DegF)
        '(from EH Calc - CLMAX=K*AMDT
        dblH2 = dblK * dblMTD

        If CurrentLogLevel = LogLevel.VERBOSE Then
          sbDbug.AppendLine("CLAT=" & dcCLAT & ", CLFT=" & dcCLFT & ", D1=" & dblD1 & ", D2=" & dblD2)
          sbDbug.AppendLine("MeanTempD=" & dblMTD)
        End If

        ' Once H1 has been stepped down to zero or below, the raw H2 stands in for the ratio, so
        ' no division by zero happens.
        If dblH1 > 0.0 Then
          'Heat Ratio is based on the difference in BTU/hr between LMDT & MTD
          dblRatioHigh = (dblH2 / dblH1)
          If CurrentLogLevel = LogLevel.VERBOSE Then
            sbDbug.AppendLine("HeatRatio=H2/H1=" & dblH2 & "/" & dblH1 & "=" & dblRatioHigh)
          End If
        Else
          dblRatioHigh = dblH2
          If CurrentLogLevel = LogLevel.VERBOSE Then
            sbDbug.AppendLine("HeatRatio=H2=" & dblRatioHigh)
          End If
        End If

        'WE WANT THIS RATIO TO BE AS CLOSE TO 1 AS POSSIBLE
        If ((dblRatioHigh >= dcMinEnergyBalance) And (dblRatioHigh <= dcMaxEnergyBalance)) Then

          If CurrentLogLevel = LogLevel.VERBOSE Then
            sbDbug.AppendLine("HeatRatio Inside Limits")
            sbDbug.AppendLine("HeatRatio=" & dblRatioHigh & ", H1=" & dblH1 & ", H2=" & dblH2 & ", D1=" & dblD1 & ", D2=" & dblD2)
            sbDbug.AppendLine("LOOP EXIT")
          End If
          Exit Do  ' GET OUT OF DOLOOP
        Else

          ' A ratio below the minimum lowers H1 by one step, and one above the maximum raises
          ' it. H2 is recomputed from the new H1 on the next pass.
          If (dblRatioHigh < dcMinEnergyBalance) Then
            dblH1 = dblH1 - dblHIncr

            If CurrentLogLevel = LogLevel.VERBOSE Then
              sbDbug.AppendLine("HeatRatio < MinRatio => H1 - " & dblHIncr)
              sbDbug.AppendLine("HeatRatio=" & dblRatioHigh & ", H1=" & dblH1 & ", H2=" & dblH2 & ", D1=" & dblD1 & ", D2=" & dblD2)
              sbDbug.AppendLine("LOOP END")
            End If

          ElseIf (dblRatioHigh > dcMaxEnergyBalance) Then
            dblH1 = dblH1 + dblHIncr
            If CurrentLogLevel = LogLevel.VERBOSE Then
              sbDbug.AppendLine("HeatRatio > MaxRatio => H1 + " & dblHIncr)
              sbDbug.AppendLine("HeatRatio=" & dblRatioHigh & ", H1=" & dblH1 & ", H2=" & dblH2 & ", D1=" & dblD1 & ", D2=" & dblD2)
              sbDbug.AppendLine("LOOP END")
            End If
          End If

        End If
      Catch ex As Exception
        'Break out of loop
        bAddToResults = False
        ' Any exception ends the search and keeps this coil out of the results. The method still
        ' returns the collection and can still write the trace.
        Exit Do
      End Try
      iLoopCounter += 1
    Loop

    'CALCULATE FINAL MBH
    dblFinalMBH = ((dblH2 + dblH1) / 2) / 1000

    'RATIO OF THE ANALOGOUS dblRATIO FOR THE LMTD AND MTD SCENARIOS
    If dblRatioHigh < dcMinEnergyBalance OrElse dblRatioHigh > dcMaxEnergyBalance Then
      ' If the loop stopped on time instead of converging, the ratio is still outside the limits
      ' and the coil is dropped here.
      bAddToResults = False
      'if not in limits, will not be added to list.
      If CurrentLogLevel = LogLevel.VERBOSE Then
        sbDbug.AppendLine("RESULT NOT ADDED: Result < " & dcMinEnergyBalance & " Or Result > " & dcMaxEnergyBalance)
      End If
    End If

    ' This is evaluated even for a coil already rejected, so the verbose trace can record the
    ' second reason too.
    Dim bWithinLimits = ResultsWithinPDAndGPMLimits(dblGPM)
    If bWithinLimits = False AndAlso CurrentLogLevel = LogLevel.VERBOSE Then
      sbDbug.AppendLine("RESULT NOT ADDED: Outside Flow or PD Limits")
    End If

    'Add to results if desired
    If bAddToResults AndAlso bWithinLimits Then
      'Check that we haven't exceeded the air pressure drop limit
      If (dblCAPD > dblMaxAPD) Then
        CalculationMessage = "Cooling coil air pressure drop exceeds 0.25 in w.g."
        ' This returns the whole shared results collection, not just this coil's entry.
        ' Exceeding the air pressure drop sets the message and adds nothing.
        Return HWCalcResults
      End If

      'Get the time it takes to calculate this coil item
      Dim iRowCalcTime As Integer = Round(GetRowCalcTime())
      ' The stored capacity is the mean of H1 and H2 in thousands. For example, H1 = 24000 and
      ' H2 = 24200 give 24.1.
      Dim objResults As New CoilCalcResults(iNbrCircuits, iNbrRows,
                                            Round(dblFinalMBH, 1), Round(CDbl(dcCLAT), 1),
                                            Round(CDbl(dcCLFT), 1), Round(dblCFPD, 2), Round(dblCAPD, 2), Round(dblGPM, 2), iRowCalcTime, dblFluidConnDia)
      objResults.SetAirAndFluidVelocities(Me)

      HWCalcResults.Add(objResults)
    End If

    ' The verbose lines gathered above are written out only here, so without bDebug they are
    ' built and then discarded.
    If bDebug Then
      sbDbug.AppendLine("===  GPM Method SUMMARY ===")
      sbDbug.AppendLine("AddToResults=" & bAddToResults & ", ElapsedTime=" & String.Format("{0} sec", TotalCalcTimer.Elapsed.TotalSeconds))
      sbDbug.AppendLine("RowElapsed=" & String.Format("{0} sec", GetRowCalcTime()))
      sbDbug.AppendLine("dcCLAT = " & dcCLAT & ", dcCLFT=" & dcCLFT & ", dblD1=" & dblD1 & ", dblD2=" & dblD2)
      sbDbug.AppendLine("dblMTD=" & dblMTD & ", dblH1=" & dblH1 & ", dblH2=" & dblH2 & ", dblResult=" & dblRatioHigh)
      sbDbug.AppendLine("iNbrCircuits=" & iNbrCircuits & ", iNbrRows=" & iNbrRows & ", dblGPM=" & dblGPM)
      sbDbug.AppendLine("dFinalMBH=" & dblFinalMBH & ", dblCFPD=" & dblCFPD & ", dblCAPD=" & dblCAPD)

      ProgramTracer.TraceOut(sbDbug.ToString)
    End If


    Return HWCalcResults

  End Function

  ''' <summary>
  ''' The capacity is taken as given, scaled by 1000 to match H2. Leaving air and fluid
  ''' temperatures are derived from it, and the method returns H2 divided by that heat.
  ''' </summary>
  Public Overrides Function GetEnergyBalanceMBH_Method(iNbrCircuits As Integer, iNbrRows As Integer, dblGPM As Double, dblFluidConnDia As Double, bAddToResults As Boolean) As Decimal
    Dim dblD1 As Double = 0
    Dim dblD2 As Double = 0
    Dim dblDENSFL As Double = 0
    Dim dblCPF As Double = 0
    Dim dblH1 As Double = dblCapacity * 1000
    Dim dblH2 As Double = 0
    Dim dblMTD As Double = 0
    Dim dcMLAT As Decimal = 0.0
    Dim dblResult As Double = 0

    'get DENSFL AS DOUBLE 'Density of fluid
    'get CPF AS DOUBLE 'Specific heat of fluid
    If lstFluidProperties.Count > 0 Then
      With lstFluidProperties(lstFluidProperties.Count - 1)
        dblDENSFL = .dblDENSFL
        dblCPF = .dblCPF
      End With
    End If


    ' The leaving air temperature is kept in the local dcMLAT. This method changes dcCLFT but
    ' never dcCLAT.
    dcMLAT = dcCEAT - (dblH1 / (dblDENSA * 60 * 0.24 * iCoilAirFlow))

    dcCLFT = dcCEFT + (dblH1 / (8.020001 * dblGPM * dblDENSFL * dblCPF))

    If dcMLAT - dcCEFT < 0 Then
      dblD1 = 0.0001
    Else
      dblD1 = dcMLAT - dcCEFT
    End If
    If dcCEAT - dcCLFT < 0 Then
      dblD2 = 0.0001
    Else
      dblD2 = dcCEAT - dcCLFT
    End If

    'If the ratio of the temp differences is > 1.1 or < 0.99, then use LMTD
    'Otherwise, use the average of the differences.
    If dblD1 / dblD2 > 1.1 Then
      dblMTD = (dblD1 - dblD2) / (Log(dblD1 / dblD2))
    ElseIf (dblD1 / dblD2 < 0.99) Then
      dblMTD = (dblD2 - dblD1) / (Log(dblD2 / dblD1))
    Else
      dblMTD = (dblD1 + dblD2) / 2
    End If

    'dblH2 is analogous to dblCLDB or BTU/(sFt2-DegF)
    '(from EH Calc - CLMAX=K*AMDT
    dblH2 = dblK * dblMTD

    'RATIO OF THE ANALOGOUS dblRATIO FOR THE LMTD AND MTD SCENARIOS
    If dblH2 = dblH1 Then
      ' Exact equality returns exactly 1. This also covers both values being zero, which would
      ' otherwise return 0.
      dblResult = 1.0
    Else
      If dblH1 > 0 Then
        dblResult = dblH2 / dblH1
      Else
        dblResult = dblH2
      End If
    End If

    Dim dcResult As Decimal = dblResult

    If bAddToResults Then
      ' dblCFPD is recomputed for this GPM before it is copied into the result.
      dblCFPD = GetFluidPressureDrop(drHW_Data("Di"), drHW_Data("Hdf"), drHW_Data("Tubl"), dblGPM)

      'Check that we haven't exceeded the air pressure drop limit
      If (dblCAPD > dblMaxAPD) Then
        CalculationMessage = "Cooling coil air pressure drop exceeds 0.25 in w.g."
        Return dcResult
      End If

      'Make sure we are still within the GPM and Fluid PD limits
      If ResultsWithinPDAndGPMLimits(dblGPM) Then

        'Get the time it takes to calculate this coil item
        Dim iRowCalcTime As Integer = Round(GetRowCalcTime())
        ' The stored capacity is the input dblCapacity, not H2.
        Dim objResults As New CoilCalcResults(iNbrCircuits, iNbrRows,
                                              Round(dblCapacity, 1), Round(CDbl(dcMLAT), 1),
                                              Round(CDbl(dcCLFT), 1), Round(dblCFPD, 2), Round(dblCAPD, 2), Round(dblGPM, 2), iRowCalcTime, dblFluidConnDia)
        objResults.SetAirAndFluidVelocities(Me)

        HWCalcResults.Add(objResults)
      End If
    End If

    Return dcResult

  End Function

  ''' <summary>
  ''' The leaving air temperature is known. The heat is taken from the air side, and the leaving
  ''' fluid temperature follows from it.
  ''' </summary>
  Public Overrides Function GetEnergyBalanceLAT_Method(iNbrCircuits As Integer, iNbrRows As Integer, dblGPM As Double, dblFluidConnDia As Double,
                                    bAddToResults As Boolean) As Decimal

    Dim dblD1 As Double = 0
    Dim dblD2 As Double = 0
    Dim dblDENSFL As Double = 0
    Dim dblCPF As Double = 0
    Dim dblQMLDT As Double = 0
    Dim dblMTD As Double = 0
    Dim dblResult As Double = 0
    Dim dblTotalHeatLoss As Double = 0

    'get DENSFL AS DOUBLE 'Density of fluid
    'get CPF AS DOUBLE 'Specific heat of fluid
    If lstFluidProperties.Count > 0 Then
      With lstFluidProperties(lstFluidProperties.Count - 1)
        dblDENSFL = .dblDENSFL
        dblCPF = .dblCPF
      End With
    End If


    ' This is positive when the air is cooled. For example, a 20 degree drop at 1080 per degree
    ' gives 21600.
    dblTotalHeatLoss = (dcCEAT - dcCLAT) * (iCoilAirFlow * dblDENSA * 60 * 0.24)
    dcCLFT = dcCEFT + (dblTotalHeatLoss / (8.020001 * dblGPM * dblDENSFL * dblCPF))

    If dcCLAT - dcCEFT < 0 Then
      dblD1 = 0.0001
    Else
      dblD1 = dcCLAT - dcCEFT
    End If
    If dcCEAT - dcCLFT < 0 Then
      dblD2 = 0.0001
    Else
      dblD2 = dcCEAT - dcCLFT
    End If

    'If the ratio of the temp differences is > 1.1 or < 0.99, then use LMTD
    'Otherwise, use the average of the differences.
    If dblD1 / dblD2 > 1.1 Then
      dblMTD = ((dblD1 - dblD2) / (Log(dblD1 / dblD2)))
    ElseIf (dblD1 / dblD2 < 0.99) Then
      dblMTD = ((dblD2 - dblD1) / (Log(dblD2 / dblD1)))
    Else
      dblMTD = (dblD1 + dblD2) / 2
    End If

    'dblQMLDT is analogous to dblCLDB or BTU/(sFt2-DegF)
    '(from EH Calc - CLMAX=K*AMDT
    dblQMLDT = dblK * dblMTD

    'RATIO OF THE ANALOGOUS dblRATIO FOR THE LMTD AND MTD SCENARIOS
    If dblQMLDT = dblTotalHeatLoss Then
      dblResult = 1.0
    Else
      If dblTotalHeatLoss > 0 Then
        dblResult = dblQMLDT / dblTotalHeatLoss
      Else
        dblResult = dblQMLDT
      End If
    End If

    Dim decResult As Decimal = dblResult

    'Add to results if desired
    If bAddToResults Then
      'Make sure we are still within the GPM and Fluid PD limits
      If ResultsWithinPDAndGPMLimits(dblGPM) Then

        'Check that we haven't exceeded the air pressure drop limit
        If (dblCAPD > dblMaxAPD) Then
          ' Here the pressure-drop and GPM check runs first, so this message is set only for a
          ' coil that passed it.
          CalculationMessage = "Cooling coil air pressure drop exceeds 0.25 in w.g."
          Return decResult
        End If

        'Get the time it takes to calculate this coil item
        Dim iRowCalcTime As Integer = Round(GetRowCalcTime())
        Dim objResults As New CoilCalcResults(iNbrCircuits, iNbrRows,
                                              Round(dblTotalHeatLoss / 1000, 1), Round(CDbl(dcCLAT), 1),
                                              Round(CDbl(dcCLFT), 1), Round(dblCFPD, 2), Round(dblCAPD, 2), Round(dblGPM, 2), iRowCalcTime, dblFluidConnDia)
        objResults.SetAirAndFluidVelocities(Me)

        HWCalcResults.Add(objResults)
      End If
    End If

    Return decResult

  End Function

  ''' <summary>
  ''' The leaving fluid temperature is known. The heat comes from the water side and sets the
  ''' leaving air temperature. A coil over the air pressure drop limit is not added.
  ''' </summary>
  Public Overrides Function GetEnergyBalanceLWT_Method(iNbrCircuits As Integer, iNbrRows As Integer, dblGPM As Double, dblFluidConnDia As Double,
                                    bAddToResults As Boolean) As Decimal

    Dim dblD1 As Double = 0
    Dim dblD2 As Double = 0
    Dim dblDENSFL As Double = 0
    Dim dblCPF As Double = 0
    Dim dblQMLDT As Double = 0
    Dim dblMTD As Double = 0
    Dim dblResult As Double = 0
    Dim dblTotalHeatLoss As Double = 0

    'get DENSFL AS DOUBLE 'Density of fluid
    'get CPF AS DOUBLE 'Specific heat of fluid
    If lstFluidProperties.Count > 0 Then
      With lstFluidProperties(lstFluidProperties.Count - 1)
        dblDENSFL = .dblDENSFL
        dblCPF = .dblCPF
      End With
    End If

    ' For example, GPM 10, density 62.4 and specific heat 1 give 8.020001 × 10 × 62.4 ≈ 5004.5
    ' per degree of fluid rise.
    dblTotalHeatLoss = (dcCLFT - dcCEFT) * 8.020001 * dblGPM * dblDENSFL * dblCPF
    dcCLAT = dcCEAT - (dblTotalHeatLoss / (dblDENSA * 0.24 * 60 * iCoilAirFlow))

    If dcCLAT - dcCEFT < 0 Then
      dblD1 = 0.0001
    Else
      dblD1 = dcCLAT - dcCEFT
    End If
    If dcCEAT - dcCLFT < 0 Then
      dblD2 = 0.0001
    Else
      dblD2 = dcCEAT - dcCLFT
    End If

    'If the ratio of the temp differences is > 1.1 or < 0.99, then use LMTD
    'Otherwise, use the average of the differences.
    If dblD1 / dblD2 > 1.1 Then
      dblMTD = ((dblD1 - dblD2) / (Log(dblD1 / dblD2)))
    ElseIf (dblD1 / dblD2 < 0.99) Then
      dblMTD = ((dblD2 - dblD1) / (Log(dblD2 / dblD1)))
    Else
      dblMTD = (dblD1 + dblD2) / 2
    End If

    'dblQMLDT is analogous to dblCLDB or BTU/(sFt2-DegF)
    '(from EH Calc - CLMAX=K*AMDT
    dblQMLDT = dblK * dblMTD

    'RATIO OF THE ANALOGOUS dblRATIO FOR THE LMTD AND MTD SCENARIOS
    If dblTotalHeatLoss > 0 Then
      dblResult = dblQMLDT / dblTotalHeatLoss
    Else
      dblResult = dblQMLDT
    End If

    Dim decResult As Decimal = dblResult

    'Add to results if desired
    If bAddToResults Then

      'Make sure we are still within the GPM and Fluid PD limits
      If ResultsWithinPDAndGPMLimits(dblGPM) Then

        'Check that we haven't exceeded the air pressure drop limit
        If (dblCAPD > dblMaxAPD) Then
          CalculationMessage = "Cooling coil air pressure drop exceeds 0.25 in w.g."
          Return decResult
        End If

        'Get the time it takes to calculate this coil item
        Dim iRowCalcTime As Integer = Round(GetRowCalcTime())
        ' The stored capacity is the mean of K × MTD and the water-side heat, in thousands. For
        ' example, 30000 and 29000 give 29.5.
        Dim objResults As New CoilCalcResults(iNbrCircuits, iNbrRows,
                                              Round((dblQMLDT + dblTotalHeatLoss) / 2 / 1000, 1), Round(CDbl(dcCLAT), 1),
                                              Round(CDbl(dcCLFT), 1), Round(dblCFPD, 2), Round(dblCAPD, 2), Round(dblGPM, 2), iRowCalcTime, dblFluidConnDia)
        objResults.SetAirAndFluidVelocities(Me)

        HWCalcResults.Add(objResults)
      End If
    End If


    Return decResult

  End Function

End Class
