' Hot-water coil energy-balance checks that compare the heat found from the air or water side (H1)
' with the heat the coil can transfer, dblK times the log mean temperature difference (H2), and
' return H2/H1, so 1 means the two agree. The LAT, LWT and MBH methods each treat one quantity as
' known and derive the unknown leaving temperature, GetEnergyBalance does the same in one body
' chosen by flags, and the GPM method searches for H1 step by step. Each reads airflow,
' temperatures, dblK and the newest lstFluidProperties entry from the base object and writes
' dcCLAT or dcCLFT back to it. When asked and within limits, each appends a CoilCalcResults row to
' HWCalcResults.
Imports System.Collections.ObjectModel

Public Class HWCoilCalculations
    Inherits WaterCoilCalculations

    ''' <summary>
    ''' All calculation state lives in the base class, so the inputs are handed straight to it.
    ''' </summary>
    Public Sub New(ByVal inputs As HWCalcInputs)
        MyBase.New(inputs)
    End Sub

    ''' <summary>
    ''' Returns H2/H1 for the first flag that is set, in the order LAT, LWT, MBH. If none is set, H1
    ''' stays 0, the leaving temperatures keep their current values and the raw H2 is returned.
    ''' </summary>
    Public Overrides Function GetEnergyBalance(ByVal iNbrCircuits As Integer, ByVal iNbrRows As Integer, ByVal dblGPM As Double, _
                                               ByVal dblFluidConnDia As Double, ByVal bAddToResults As Boolean) As Decimal
        Dim dblCPF As Double = 0
        Dim dblD1 As Double = 0
        Dim dblD2 As Double = 0
        Dim dblDENSF As Double = 0
        Dim dblH1 As Double = 0
        Dim dblH2 As Double = 0
        Dim dblMTD As Double = 0
        Dim dblResult As Double = 0
        ' Density and specific heat come from the newest fluid-properties entry. With an empty
        ' list both stay 0, so the water-side divisions below need at least one entry.
        If (Me.lstFluidProperties.Count > 0) Then
            Dim hwProps As WaterCoilCalculations.FluidProperties = Me.lstFluidProperties.Item(Me.lstFluidProperties.Count - 1)
            dblDENSF = hwProps.dblDENSFL
            dblCPF = hwProps.dblCPF
        End If
        If Me.bLATMethod Then
            ' dblH1 is based on air temperatures
            dblH1 = Me.iCoilAirFlow * Me.dblDENSA * 60.0 * 0.24 * CDbl(Me.dcCLAT - Me.dcCEAT)
            ' Calculating the leaving fluid temperature from the air-side heat, used for pressure drop.
            Me.dcCLFT = CDec(Me.dcCEFT - (dblH1 / (8.020001 * dblGPM * dblDENSF * dblCPF)))

        ElseIf Me.bLWTMethod Then
            ' dblH1 is based on water temperatures
            dblH1 = CDbl(Me.dcCEFT - Me.dcCLFT) * 8.020001 * dblGPM * dblDENSF * dblCPF
            ' Calculating dcCLAT to give value to use for pressure drop
            Me.dcCLAT = Me.dcCEAT + (dblH1 / (Me.dblDENSA * 0.24 * 60.0 * Me.iCoilAirFlow))
        ElseIf Me.bMBHMethod Then
            ' dblCapacity is multiplied by 1000, so a capacity of 12.5 gives H1 = 12,500.
            dblH1 = Me.dblCapacity * 1000.0
            ' Calculating dcCLAT to give value to use for pressure drop
            Me.dcCLAT = (Me.dblCapacity * 1000.0 / (Me.iCoilAirFlow * Me.dblDENSA * 60.0 * 0.24)) + Me.dcCEAT
            ' Calculating the leaving fluid temperature from the capacity, used for pressure drop.
            Me.dcCLFT = CDec(Me.dcCEFT - (dblH1 / (8.020001 * dblGPM * dblDENSF * dblCPF)))
        End If
        ' Terminal differences are clamped to 0.0001 when temperatures cross, which keeps the
        ' ratio and logarithm finite. For example, EFT 180, LAT 100, LFT 160 and EAT 60 give D1 =
        ' 80 and D2 = 100.
        If (Me.dcCEFT - Me.dcCLAT) < 0 Then
            dblD1 = 0.0001
        Else
            dblD1 = Me.dcCEFT - Me.dcCLAT
        End If
        If (Me.dcCLFT - Me.dcCEAT < 0) Then
            dblD2 = 0.0001
        Else
            dblD2 = Me.dcCLFT - Me.dcCEAT
        End If
        ' Uses the log mean difference, except when D1/D2 lies between 0.99 and 1.1, where the
        ' logarithm nears zero and the formula tends to 0/0, so the arithmetic mean is used
        ' instead. In the example, 80/100 = 0.8 takes the second branch: (100 - 80) / ln(1.25) ≈
        ' 89.6.
        If (dblD1 / dblD2 > 1.1) Then
            dblMTD = (dblD1 - dblD2) / Math.Log((dblD1 / dblD2))
        ElseIf (dblD1 / dblD2 < 0.99) Then
            dblMTD = (dblD2 - dblD1) / Math.Log((dblD2 / dblD1))
        Else
            dblMTD = (dblD1 + dblD2) / 2
        End If
        dblH2 = Me.dblK * dblMTD
        ' With no positive H1 the ratio is undefined, so H2 itself is returned instead.
        If (dblH1 > 0) Then
            dblResult = dblH2 / dblH1
        Else
            dblResult = dblH2
        End If
        ' The ratio is returned whether or not a result row is recorded below.
        GetEnergyBalance = CDec(dblResult)
        ' This method checks the pressure-drop and flow limits inline against dblMaxCFPD and
        ' dblMaxGPM rather than through ResultsWithinPDAndGPMLimits. The row stores H1 in
        ' thousands and temperatures to one decimal, and pressure drops and GPM to two.
        If (bAddToResults AndAlso Me.dblCFPD <= Me.dblMaxCFPD AndAlso dblGPM <= Me.dblMaxGPM) Then
            ' CInt rounds the row time to the nearest whole second, with ties going to even.
            Dim iTimeInSeconds As Integer = CInt(Me.GetRowCalcTime())
            Dim hwResult As New CoilCalcResults(iNbrCircuits, iNbrRows, CDec(Math.Round(dblH1 / 1000, 1)), _
                                                Math.Round(CDbl(Me.dcCLAT), 1), Math.Round(CDbl(Me.dcCLFT), 1), Math.Round(Me.dblCFPD, 2), _
                                                Math.Round(Me.dblCAPD, 2), Math.Round(dblGPM, 2), iTimeInSeconds, dblFluidConnDia)
            ' Air and fluid velocities are taken from this object's current state, so that state
            ' must be set before a row is recorded.
            hwResult.SetAirAndFluidVelocities(Me)
            Me.HWCalcResults.Add(hwResult)
        End If
    End Function

    ''' <summary>
    ''' Finds an H1 whose ratio lies within dcMinEnergyBalance..dcMaxEnergyBalance by moving it one
    ''' unit per pass: lower when the ratio is too low, higher when it is too high. Reaching H1 =
    ''' 20,000 takes about 20,000 passes, so ContinueRowCalculations is what bounds the search.
    ''' Returns the whole HWCalcResults collection, not just this row.
    ''' </summary>
    Public Overrides Function GetEnergyBalanceGPM_Method(ByVal iNbrCircuits As Integer, ByVal iNbrRows As Integer, ByVal dblGPM As Double, _
                                        ByVal dblFluidConnDia As Double, ByVal bAddToResults As Boolean, ByVal bDebug As Boolean) As ObservableCollection(Of CoilCalcResults)
        Dim dblCPF As Double = 0
        Dim dblD1 As Double = 0
        Dim dblD2 As Double = 0
        Dim dblDENSF As Double = 0
        ' Starting H1 at 1 rather than 0 keeps the first ratio a real division.
        Dim dblH1 As Double = 1
        Dim dblH2 As Double = 0
        Dim dblMTD As Double = 0
        Dim dblResult As Double = Me.dcMaxEnergyBalance + 1   ' Starting above MaxValue guarantees that we'll always go at least once through the Loop.
        Dim dFinalMBH As Double = 0
        Dim strDebug As String = ""

        If (Me.lstFluidProperties.Count > 0) Then
            Dim hwProps As WaterCoilCalculations.FluidProperties = Me.lstFluidProperties.Item(Me.lstFluidProperties.Count - 1)
            dblDENSF = hwProps.dblDENSFL
            dblCPF = hwProps.dblCPF
        End If

        Do While (dblResult < Me.dcMinEnergyBalance OrElse dblResult > Me.dcMaxEnergyBalance) AndAlso Me.ContinueRowCalculations()
            Try
                ' Both leaving temperatures are recomputed from the current H1 on each pass and
                ' left on the object, so a recorded row shows those of the last H1 tried.
                Me.dcCLAT = CDec(Me.dcCEAT + (dblH1 / (Me.dblDENSA * 0.24 * 60.0 * Me.iCoilAirFlow)))
                Me.dcCLFT = CDec(Me.dcCEFT - (dblH1 / (8.020001 * dblGPM * dblDENSF * dblCPF)))

                If (Me.dcCEFT - Me.dcCLAT) < 0 Then
                    dblD1 = 0.0001
                Else
                    dblD1 = Me.dcCEFT - Me.dcCLAT
                End If
                If (Me.dcCLFT - Me.dcCEAT < 0) Then
                    dblD2 = 0.0001
                Else
                    dblD2 = Me.dcCLFT - Me.dcCEAT
                End If
                If (dblD1 / dblD2 > 1.1) Then
                    dblMTD = (dblD1 - dblD2) / Math.Log((dblD1 / dblD2))
                ElseIf (dblD1 / dblD2 < 0.99) Then
                    dblMTD = (dblD2 - dblD1) / Math.Log((dblD2 / dblD1))
                Else
                    dblMTD = (dblD1 + dblD2) / 2
                End If
                dblH2 = Me.dblK * dblMTD
                If (dblH1 > 0) Then
                    dblResult = dblH2 / dblH1
                Else
                    dblResult = dblH2
                End If

                ' Leaving before the step keeps H1 at the value that produced the in-range ratio.
                If dblResult >= Me.dcMinEnergyBalance And dblResult <= Me.dcMaxEnergyBalance Then Exit Do

                If (dblResult < Me.dcMinEnergyBalance) Then
                    dblH1 -= 1
                ElseIf (dblResult > Me.dcMaxEnergyBalance) Then
                    dblH1 += 1
                End If
            Catch ex As Exception
                bAddToResults = False
                Exit Do
            End Try
        Loop

        ' Reported capacity, in thousands, averages the two heats: H1 = 20,000 and H2 = 20,400
        ' give 20.2.
        dFinalMBH = (dblH2 + dblH1) / 2.0 / 1000
        ' A search stopped by ContinueRowCalculations while still out of range records nothing.
        If (dblResult < Me.dcMinEnergyBalance OrElse dblResult > Me.dcMaxEnergyBalance) Then
            bAddToResults = False
        End If
        If (bAddToResults AndAlso Me.ResultsWithinPDAndGPMLimits(dblGPM)) Then
            Dim iTimeInSeconds As Integer = CInt(Me.GetRowCalcTime())
            Dim hwResult As New CoilCalcResults(iNbrCircuits, iNbrRows, Math.Round(dFinalMBH, 1), _
                                                Math.Round(CDbl(Me.dcCLAT), 1), Math.Round(CDbl(Me.dcCLFT), 1), Math.Round(Me.dblCFPD, 2), _
                                                Math.Round(Me.dblCAPD, 2), Math.Round(dblGPM, 2), iTimeInSeconds, dblFluidConnDia)
            hwResult.SetAirAndFluidVelocities(Me)
            Me.HWCalcResults.Add(hwResult)
        End If
        ' Trace text is built only in debug mode and written out through ProgramTracer.
        If bDebug Then
            strDebug += "===  GetEnergyBalanceGPM_Method(): " & vbCrLf
            strDebug += "AddToResults=" & bAddToResults & ", TotalElapsed=" & String.Format("{0}", Me.TotalCalcTimer.Elapsed.TotalSeconds)
            strDebug += "RowElapsed=" & String.Format("{0}", Me.GetRowCalcTime()) & vbCrLf
            strDebug += "dcCLAT = " & Me.dcCLAT & ", dcCLFT=" & Me.dcCLFT & "dblD1=" & dblD1 & ", dblD2=" & dblD2 & vbCrLf
            strDebug += "dblMTD=" & dblMTD & ", dblH1=" & dblH1 & ", dblH2=" & dblH2 & ", dblResult=" & dblResult & vbCrLf
            strDebug += "iNbrCircuits=" & iNbrCircuits & ", iNbrRows=" & iNbrRows & ", dblGPM=" & dblGPM & vbCrLf
            strDebug += "dFinalMBH=" & dFinalMBH & "dblCFPD=" & dblCFPD & ", dblCAPD=" & dblCAPD & vbCrLf
            ProgramTracer.TraceOut(strDebug)
        End If
        Return Me.HWCalcResults
    End Function

    ''' <summary>
    ''' Capacity is the known quantity, so H1 is fixed and only the leaving temperatures follow from
    ''' it. The leaving air temperature stays in the local dcLAT, leaving Me.dcCLAT untouched, while
    ''' dcCLFT is written.
    ''' </summary>
    Public Overrides Function GetEnergyBalanceMBH_Method(ByVal iNbrCircuits As Integer, ByVal iNbrRows As Integer, ByVal dblGPM As Double, _
                                                         ByVal dblFluidConnDia As Double, ByVal bAddToResults As Boolean) As Decimal
        Dim dblCPF As Double = 0
        Dim dblD1 As Double = 0
        Dim dblD2 As Double = 0
        Dim dblDENSF As Double = 0
        Dim dblH1 As Double = Me.dblCapacity * 1000.0
        Dim dblH2 As Double = 0
        Dim dblMTD As Double = 0
        Dim dcLAT As Decimal = 0
        Dim dblResult As Double = 0

        If (Me.lstFluidProperties.Count > 0) Then
            Dim hwProps As WaterCoilCalculations.FluidProperties = Me.lstFluidProperties.Item(Me.lstFluidProperties.Count - 1)
            dblDENSF = hwProps.dblDENSFL
            dblCPF = hwProps.dblCPF
        End If

        dcLAT = Me.dcCEAT + (dblH1 / (Me.dblDENSA * 60.0 * 0.24 * Me.iCoilAirFlow))

        Me.dcCLFT = Me.dcCEFT - (dblH1 / (8.020001 * dblGPM * dblDENSF * dblCPF))

        If (Me.dcCEFT - dcLAT) < 0 Then
            dblD1 = 0.0001
        Else
            dblD1 = Me.dcCEFT - dcLAT
        End If

        If (Me.dcCLFT - Me.dcCEAT < 0) Then
            dblD2 = 0.0001
        Else
            dblD2 = Me.dcCLFT - Me.dcCEAT
        End If

        If dblD1 / dblD2 > 1.1 Then
            dblMTD = (dblD1 - dblD2) / Math.Log((dblD1 / dblD2))
        ElseIf dblD1 / dblD2 < 0.99 Then
            dblMTD = (dblD2 - dblD1) / Math.Log((dblD2 / dblD1))
        Else
            dblMTD = (dblD1 + dblD2) / 2.0
        End If

        dblH2 = Me.dblK * dblMTD


        ' Exact equality maps straight to 1, which also covers the case H1 = H2 = 0.
        If (dblH2 = dblH1) Then
            dblResult = 1
        ElseIf dblH1 > 0 Then
            dblResult = dblH2 / dblH1
        Else
            dblResult = dblH2
        End If

        GetEnergyBalanceMBH_Method = CDec(dblResult)
        If (bAddToResults) Then
            ' Only this method recomputes the fluid pressure drop, from the drHW_Data Di, Hdf and
            ' Tubl columns and the GPM, before the limit check. The other methods use dblCFPD as
            ' already set.
            Me.dblCFPD = GetFluidPressureDrop(CDbl(WaterCoilCalculations.drHW_Data("Di")), CDbl(WaterCoilCalculations.drHW_Data("Hdf")), CDbl(WaterCoilCalculations.drHW_Data("Tubl")), dblGPM)
            If (Me.ResultsWithinPDAndGPMLimits(dblGPM)) Then
                Dim iTimeInSeconds As Integer = CInt(Me.GetRowCalcTime())
                ' The row reports the requested capacity rather than a computed heat.
                Dim hwResult As New CoilCalcResults(iNbrCircuits, iNbrRows, Math.Round(Me.dblCapacity, 1), _
                Math.Round(CDbl(dcLAT), 1), Math.Round(CDbl(Me.dcCLFT), 1), Math.Round(Me.dblCFPD, 2), _
                Math.Round(Me.dblCAPD, 2), Math.Round(dblGPM, 2), iTimeInSeconds, dblFluidConnDia)
                hwResult.SetAirAndFluidVelocities(Me)
                Me.HWCalcResults.Add(hwResult)
            End If
        End If
    End Function

    ''' <summary>
    ''' Leaving air temperature is the known quantity here. H1 comes from the air-side rise, and the
    ''' leaving fluid temperature is derived from it and written to dcCLFT.
    ''' </summary>
    Public Overrides Function GetEnergyBalanceLAT_Method(ByVal iNbrCircuits As Integer, ByVal iNbrRows As Integer, ByVal dblGPM As Double, _
                                                         ByVal dblFluidConnDia As Double, ByVal bAddToResults As Boolean) As Decimal
        Dim dblCPF As Double = 0
        Dim dblD1 As Double = 0
        Dim dblD2 As Double = 0
        Dim dblDENSF As Double = 0
        Dim dblH1 As Double = 0
        Dim dblH2 As Double = 0
        Dim dblMTD As Double = 0
        Dim dblResult As Double = 0
        If (Me.lstFluidProperties.Count > 0) Then
            Dim hwProps As WaterCoilCalculations.FluidProperties = Me.lstFluidProperties.Item(Me.lstFluidProperties.Count - 1)
            dblDENSF = hwProps.dblDENSFL
            dblCPF = hwProps.dblCPF
        End If
        dblH1 = Me.iCoilAirFlow * Me.dblDENSA * 60.0 * 0.24 * CDbl(Me.dcCLAT - Me.dcCEAT)
        Me.dcCLFT = Me.dcCEFT - (dblH1 / (8.020001 * dblGPM * dblDENSF * dblCPF))

        If (Me.dcCEFT - Me.dcCLAT) < 0 Then
            dblD1 = 0.0001
        Else
            dblD1 = Me.dcCEFT - Me.dcCLAT
        End If
        If (Me.dcCLFT - Me.dcCEAT < 0) Then
            dblD2 = 0.0001
        Else
            dblD2 = Me.dcCLFT - Me.dcCEAT
        End If
        If (dblD1 / dblD2 > 1.1) Then
            dblMTD = (dblD1 - dblD2) / Math.Log((dblD1 / dblD2))
        ElseIf (dblD1 / dblD2 < 0.99) Then
            dblMTD = (dblD2 - dblD1) / Math.Log((dblD2 / dblD1))
        Else
            dblMTD = (dblD1 + dblD2) / 2
        End If
        dblH2 = Me.dblK * dblMTD
        If (dblH2 = dblH1) Then
            dblResult = 1
        ElseIf (dblH1 > 0) Then
            dblResult = dblH2 / dblH1
        Else
            dblResult = dblH2
        End If
        GetEnergyBalanceLAT_Method = CDec(dblResult)
        If (bAddToResults AndAlso Me.ResultsWithinPDAndGPMLimits(dblGPM)) Then
            Dim iTimeInSeconds As Integer = CInt(Me.GetRowCalcTime())
            ' Recorded capacity is the air-side H1 in thousands.
            Dim hwResult As New CoilCalcResults(iNbrCircuits, iNbrRows, Math.Round(dblH1 / 1000, 1), _
            Math.Round(CDbl(Me.dcCLAT), 1), Math.Round(CDbl(Me.dcCLFT), 1), Math.Round(Me.dblCFPD, 2), _
            Math.Round(Me.dblCAPD, 2), Math.Round(dblGPM, 2), iTimeInSeconds, dblFluidConnDia)
            hwResult.SetAirAndFluidVelocities(Me)
            Me.HWCalcResults.Add(hwResult)
        End If
    End Function

    ''' <summary>
    ''' Leaving fluid temperature is the known quantity here. H1 comes from the water-side drop, and
    ''' the leaving air temperature is derived from it and written to dcCLAT.
    ''' </summary>
    Public Overrides Function GetEnergyBalanceLWT_Method(ByVal iNbrCircuits As Integer, ByVal iNbrRows As Integer, ByVal dblGPM As Double, _
                                                         ByVal dblFluidConnDia As Double, ByVal bAddToResults As Boolean) As Decimal
        Dim dblCPF As Double = 0
        Dim dblD1 As Double = 0
        Dim dblD2 As Double = 0
        Dim dblDENSF As Double = 0
        Dim dblH1 As Double = 0
        Dim dblH2 As Double = 0
        Dim dblMTD As Double = 0
        Dim dblResult As Double = 0
        If (Me.lstFluidProperties.Count > 0) Then
            Dim hwProps As WaterCoilCalculations.FluidProperties = Me.lstFluidProperties.Item(Me.lstFluidProperties.Count - 1)
            dblDENSF = hwProps.dblDENSFL
            dblCPF = hwProps.dblCPF
        End If
        dblH1 = CDbl(Me.dcCEFT - Me.dcCLFT) * 8.020001 * dblGPM * dblDENSF * dblCPF
        Me.dcCLAT = Me.dcCEAT + (dblH1 / (Me.dblDENSA * 0.24 * 60.0 * Me.iCoilAirFlow))

        If (Me.dcCEFT - Me.dcCLAT) < 0 Then
            dblD1 = 0.0001
        Else
            dblD1 = Me.dcCEFT - Me.dcCLAT
        End If

        If (Me.dcCLFT - Me.dcCEAT) < 0 Then
            dblD2 = 0.0001
        Else
            dblD2 = Me.dcCLFT - Me.dcCEAT
        End If
        If (dblD1 / dblD2) > 1.1 Then
            dblMTD = (dblD1 - dblD2) / Math.Log((dblD1 / dblD2))
        ElseIf (dblD1 / dblD2) < 0.99 Then
            dblMTD = (dblD2 - dblD1) / Math.Log((dblD2 / dblD1))
        Else
            dblMTD = (dblD1 + dblD2) / 2
        End If
        dblH2 = Me.dblK * dblMTD
        If dblH1 > 0 Then
            dblResult = dblH2 / dblH1
        Else
            dblResult = dblH2
        End If
        GetEnergyBalanceLWT_Method = CDec(dblResult)
        If (bAddToResults AndAlso Me.ResultsWithinPDAndGPMLimits(dblGPM)) Then
            Dim iTimeInSeconds As Integer = CInt(Me.GetRowCalcTime())
            ' Recorded capacity averages H1 and H2 in thousands, as in the GPM method.
            Dim hwResult As New CoilCalcResults(iNbrCircuits, iNbrRows, Math.Round((dblH2 + dblH1) / 2.0 / 1000, 1), _
            Math.Round(CDbl(Me.dcCLAT), 1), Math.Round(CDbl(Me.dcCLFT), 1), Math.Round(Me.dblCFPD, 2), _
            Math.Round(Me.dblCAPD, 2), Math.Round(dblGPM, 2), iTimeInSeconds, dblFluidConnDia)
            hwResult.SetAirAndFluidVelocities(Me)
            Me.HWCalcResults.Add(hwResult)
        End If
    End Function

End Class
