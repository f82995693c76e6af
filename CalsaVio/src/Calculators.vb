' Provides shared, stateless calculations for air-distribution products: pressure drop from
' airflow and area, six-band sound lookups with interpolation, NC and RC ratings with a dBA and
' quality code, temperature-difference factors, hole-area and slot scaling, regression, and unit
' conversions. The lookup functions sort a typed table, find the first row at or above the target
' and pass the neighbouring rows through Interpolate. They produce six-item lists that CalcNCGRD,
' CalcRCGRD and the array helpers use as Lw minus attenuation. Pressure routines return results
' through ByRef parameters and trace their inputs and results to ProgramTracer. Metric conversion
' evaluates formula text from UnitConversionDictionary with NCalc.
Imports System.Text

Public Class Calculators

#Region "Lw Calcs"

    ''' <summary>
    ''' Returns the six band values for a CFM, either copied from a row whose CFM matches or
    ''' interpolated between the two rows around it and rounded to two places. Example: rows at 200
    ''' and 300 CFM with OB2 values of 30 and 40, and a target of 250, give an OB2 of 35.
    ''' </summary>
    Public Shared Function GetLwArrayGRD(cfm As Integer, dt As GRDDataSet.GRDSoundDataTable) As ArrayList

        'We are GETTING the JUST the next highest sound values for this CFM.
        'We do not use fractional cfms.

        Dim al As New ArrayList(6)
        Dim i As Integer, j As Integer
        ' Ascending order is required because the scan stops at the first row at or above the
        ' target and uses the row before it as the lower bracket.
        Dim drs() As DataRow = dt.Select("", "cfm ASC")
        ' The band column names, in order. Their order sets the order of the returned list, which
        ' CalcNCGRD and CalcRCGRD index as 0 to 5.
        Dim oblist As New List(Of String) From {"OB2", "OB3", "OB4", "OB5", "OB6", "OB7"}

        For i = 0 To UBound(drs)
            If SafeGetDbl(drs(i)("CFM"), 0) >= cfm Then 'GETTING the JUST the next highest sound values for this CFM
                If SafeGetDbl(drs(i)("CFM"), 0) = cfm Then
                    For j = 0 To oblist.Count - 1
                        al.Add(drs(i)(oblist(j)))
                    Next
                    Exit For
                Else
                    ' Row 0 has no lower neighbour, so a target below the first row adds nothing
                    ' here and the loop moves on. The next row then brackets it from above, and
                    ' Interpolate extrapolates downward from rows 0 and 1.
                    If i <> 0 Then
                        For j = 0 To oblist.Count - 1
                            al.Add(Decimal.Round(Interpolate(cfm, drs(i - 1)("cfm"), drs(i)("cfm"), drs(i - 1)(oblist(j)), drs(i)(oblist(j))), 2, MidpointRounding.AwayFromZero))
                        Next
                        Exit For
                    End If
                End If
            End If
        Next

        ' The list is empty when no row reaches the target or the table has no rows. Indexing it
        ' as six bands then throws.
        Return al
    End Function

#End Region

#Region "CFM & Pressure Calcs"


    ''' <summary>
    ''' This will use a velocity calc to calculate the pressures off a "simple" neck area.
    ''' Velocities over 2500 FPM will yield errors because the Standard Pressure Drop Tables no 
    ''' longer apply, but velocity pressure continues.
    ''' </summary>
    ''' <remarks>
    ''' 
    ''' </remarks>
    Public Shared Sub CalcPressureFromDuct( _
                            ByVal nCFM As Integer, _
                            ByVal dNeckArea As Double, _
                            ByVal dVel1Inch As Double, _
                            ByVal bIsReturn As Boolean, _
                            ByRef Pv As Double, _
                            ByRef Ps As Double, _
                            ByRef Pt As Double, _
                            ByRef dNeckVelocity As Double)
        ' Velocity is CFM over neck area, Pv is the square of velocity over 4005, and Ps is the
        ' square of velocity over dVel1Inch. Example: 400 CFM over 0.5 ft² gives 800, so Pv ≈
        ' 0.0399. With dVel1Inch 1600, Ps = 0.25 and Pt ≈ 0.2899. For a return, Ps = -0.25 and Pt
        ' ≈ -0.2101.
        Dim sb As New StringBuilder()

        sb.Append("PRESSURE CALCULATION (CalcPressureFromDuct): CFM=" & CStr(nCFM) _
                  & " NeckArea=" & CStr(dNeckArea) _
                  & " Vel1Inch=" & CStr(dVel1Inch) _
                  & vbCrLf)

        ' Both divisors must be positive. Otherwise only the problem is traced, and Pv, Ps, Pt and
        ' the velocity keep whatever values the caller passed in.
        If dNeckArea > 0 AndAlso dVel1Inch > 0 Then

            ' Velocity is rounded to a whole number, with halves going away from zero, before it
            ' enters either pressure formula.
            dNeckVelocity = CDbl(Decimal.Round(nCFM / dNeckArea, 0, MidpointRounding.AwayFromZero))

            Pv = (dNeckVelocity / 4005) ^ 2

            ' When the velocity equals dVel1Inch, Ps is exactly 1. Ps then grows with the square
            ' of the ratio.
            Ps = (dNeckVelocity / dVel1Inch) ^ 2

            If bIsReturn Then
                Ps *= -1
            End If

            Pt = Pv + Ps

            sb.Append("PRESSURE CALCULATION RESULT: Pv=" & CStr(Pv) _
                  & " Ps=" & CStr(Ps) _
                  & " Pt=" & CStr(Pt) _
                  & vbCrLf)
        Else
            sb.Append("PRESSURE CALCULATION PROBLEM: DIVIDE BY 0 DETECTED")
        End If
        ' The trace is written in both branches, so a skipped calculation still leaves a record of
        ' its inputs.
        ProgramTracer.TraceOut(sb.ToString)
    End Sub

    ''' <summary>
    ''' This will use a velocity calc to calculate the pressures off a core area and a neck area.
    ''' Velocities over 2500 FPM will yield errors because the Standard Pressure Drop Tables no 
    ''' longer apply, but velocity pressure continues.
    ''' </summary>
    ''' <remarks>
    ''' This is the usual boring diffuser function which is based on a core and neck.
    ''' </remarks>
    Public Shared Sub CalcPressureFromCore( _
                            ByVal nCFM As Integer, _
                            ByVal dNeckArea As Double, _
                            ByVal dCoreArea As Double, _
                            ByVal dVel1Inch As Double, _
                            ByVal multipliers As PressureMultipliers, _
                            ByRef Pv As Double, _
                            ByRef Ps As Double, _
                            ByRef Pt As Double, _
                            ByRef dNeckVelocity As Double)
        ' Follows the same scheme as CalcPressureFromDuct, but Ps uses velocity through the core
        ' area while Pv still uses the neck, and each part is scaled by its multiplier. Here Ps
        ' becomes negative only through a negative StaticMult, which CalculatePressureMultipliers
        ' gives for returns. Example with all multipliers at 1: 400 CFM, neck 0.5, core 0.4 and
        ' dVel1Inch 2000 give velocities of 800 and 1000, Pv ≈ 0.0399, Ps = 0.25 and Pt ≈ 0.2899.
        Dim sb As New StringBuilder()

        sb.Append("PRESSURE CALCULATION (CalcPressureFromCore): CFM=" & CStr(nCFM) _
                  & " CoreArea=" & CStr(dCoreArea) _
                  & " NeckArea=" & CStr(dNeckArea) _
                  & " Vel1Inch=" & CStr(dVel1Inch) _
                  & vbCrLf)

        ' The multipliers are logged before the area check, so they appear in the trace even when
        ' the calculation is skipped.
        sb.Append("---> MULTIPLIERS: " & RecordPressureMultipliers(multipliers) & vbCrLf)

        If dNeckArea > 0 AndAlso dCoreArea > 0 AndAlso dVel1Inch > 0 Then

            dNeckVelocity = CDbl(Decimal.Round(nCFM / dNeckArea, 0, MidpointRounding.AwayFromZero))
            Dim dCoreVelocity As Double = CDbl(Decimal.Round(nCFM / dCoreArea, 0, MidpointRounding.AwayFromZero))

            Pv = ((dNeckVelocity / 4005) ^ 2) * multipliers.VelocityMult

            Ps = ((dCoreVelocity / dVel1Inch) ^ 2) * multipliers.StaticMult

            ' TotalMult scales the sum after VelocityMult and StaticMult have been applied. A
            ' TotalMult of 1.2 raises Pt by 20 percent.
            Pt = (Pv + Ps) * multipliers.TotalMult

            sb.Append("PRESSURE CALCULATION RESULT: Pv=" & CStr(Pv) _
                  & " Ps=" & CStr(Ps) _
                  & " Pt=" & CStr(Pt) _
                  & vbCrLf)
        Else
            sb.Append("PRESSURE CALCULATION PROBLEM: DIVIDE BY 0 DETECTED")
        End If
        ProgramTracer.TraceOut(sb.ToString)
    End Sub

    ''' <summary>
    ''' This will use a velocity calc to calculate the pressures off a core area and a neck area.
    ''' Velocities over 2500 FPM will yield errors because the Standard Pressure Drop Tables no 
    ''' longer apply, but velocity pressure continues.
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub CalcPressure_LinearSlot( _
                                ByVal nCFM As Integer, _
                                ByVal dNeckArea As Double, _
                                ByVal dSlotArea As Double, _
                                ByVal dCFM1Inch As Double, _
                                ByVal multipliers As PressureMultipliers, _
                                ByRef Pv As Double, _
                                ByRef Ps As Double, _
                                ByRef Pt As Double, _
                                ByRef dDFNeckVelocity As Double)

        ' Mirrors CalcPressureFromCore, with the slot area in place of the core area and dCFM1Inch
        ' as the divisor for Ps. The rounded neck velocity is kept in a local and copied to the
        ' ByRef output, so Pv uses the same value that is returned.
        Dim sb As New StringBuilder()

        sb.Append("PRESSURE CALCULATION (CalcPressureFromLinearSlots): CFM=" & CStr(nCFM) _
            & " NeckArea=" & CStr(dNeckArea) _
            & " SlotArea=" & CStr(dSlotArea) _
            & " CFM1Inch=" & CStr(dCFM1Inch) _
            & vbCrLf)

        If dNeckArea > 0 AndAlso dSlotArea > 0 AndAlso dCFM1Inch > 0 Then
            Dim dDFNeckVel As Double = CDbl(Decimal.Round(nCFM / dNeckArea, 0, MidpointRounding.AwayFromZero))
            dDFNeckVelocity = dDFNeckVel

            Dim dSlotVelocity As Double = _
                    CDbl(Decimal.Round(nCFM / dSlotArea, _
                                       0, MidpointRounding.AwayFromZero))

            Pv = ((dDFNeckVel / 4005) ^ 2) * multipliers.VelocityMult

            ' Example: 300 CFM through 0.25 ft² of slot is 1200. With dCFM1Inch 1500 and a
            ' StaticMult of 1.1, Ps = 0.64 × 1.1 = 0.704.
            Ps = ((dSlotVelocity / dCFM1Inch) ^ 2) * multipliers.StaticMult

            Pt = (Pv + Ps) * multipliers.TotalMult

            sb.Append("PRESSURE CALCULATION RESULT: Pv=" & CStr(Pv) _
                & " Ps=" & CStr(Ps) _
                & " Pt=" & CStr(Pt) _
                & vbCrLf)
        Else
            sb.Append("PRESSURE CALCULATION PROBLEM: DIVIDE BY 0 DETECTED")
        End If
        ProgramTracer.TraceOut(sb.ToString)
    End Sub

    ''' <summary>
    ''' This will use a pressure calculation assuming Pv/4005 of 0.05 for all discrete sizes.
    ''' </summary>
    ''' <remarks>
    ''' Since most discrete duct sizes fit in the 1" box, we can assume for discrete duct sizes a 0.05" Pv.
    ''' If we default to Pv = 0.05, we can find vel^2 /4005^2 = 0.05, vel^2 = (0.05 x 4005^2) = 800805.0125,
    ''' vel = 894.87' per sec.
    ''' </remarks>
    Public Shared Sub CalcPressure_DiscreteSize( _
                            ByVal nCFM As Integer, _
                            ByVal dDuctArea As Double, _
                            ByVal dCFM1Inch As Double, _
                            ByVal dPsMult As Double, _
                            ByRef Pv As Double, _
                            ByRef Ps As Double, _
                            ByRef Pt As Double, _
                            ByRef dDuctVelocity As Double)
        ' Unlike the other pressure routines, Ps here divides the CFM itself, not a velocity, by
        ' dCFM1Inch, and only Ps takes a multiplier. Pv is the unscaled square of duct velocity
        ' over 4005. Example: 200 CFM, a 0.25 ft² duct, dCFM1Inch 400 and dPsMult 1 give a
        ' velocity of 800, Pv ≈ 0.0399, Ps = 0.25 and Pt ≈ 0.2899.
        Dim sb As New StringBuilder()

        sb.Append("PRESSURE CALCULATION (CalcPressure_DiscreteSize: CFM=" & CStr(nCFM) _
                  & " DuctArea=" & CStr(dDuctArea) _
                  & " CFM1Inch=" & CStr(dCFM1Inch) _
                  & " PsMult=" & CStr(dPsMult) _
                  & vbCrLf)

        ' Velocity divides by dDuctArea and Ps divides by dCFM1Inch, so both must be positive.
        ' Otherwise the ByRef outputs are left untouched.
        If dDuctArea > 0 AndAlso dCFM1Inch > 0 Then

            dDuctVelocity = CDbl(Decimal.Round(nCFM / dDuctArea, 0, MidpointRounding.AwayFromZero))

            Pv = (dDuctVelocity / 4005) ^ 2

            Ps = (nCFM / dCFM1Inch) ^ 2 * dPsMult

            Pt = Pv + Ps

            sb.Append("PRESSURE CALCULATION RESULT: Pv=" & CStr(Pv) _
                  & " Ps=" & CStr(Ps) _
                  & " Pt=" & CStr(Pt))
        Else
            sb.Append("PRESSURE CALCULATION PROBLEM: DIVIDE BY 0 DETECTED")
        End If
        ProgramTracer.TraceOut(sb.ToString)
    End Sub

    Public Shared Function CalculatePressureMultipliers( _
                        ByVal ModelType As String, _
                        ByVal AttPlenum As String, _
                        ByVal IsReturn As Boolean, _
                        ByVal HasDamper As Boolean, _
                        ByVal HasTRV As Boolean) As PressureMultipliers

        ' Starts from the PressureMultipliers defaults and adjusts them. The additions to
        ' TotalMult stack, so an IJ or EJ series supply with both a damper and a TRV ends 0.55
        ' above its starting TotalMult.
        Dim mult As New PressureMultipliers()

        ' Model and plenum codes are matched as whole strings. Any other spelling leaves the
        ' defaults unchanged.
        If ModelType = "LINEAR SLOT" AndAlso AttPlenum = "A" Then
            mult.StaticMult = 1.1
        End If

        If ModelType = "IJ SERIES" OrElse _
           ModelType = "EJ SERIES" Then
            If HasDamper Then
                mult.TotalMult += 0.2
            End If
        End If

        ' The TRV addition applies only to supply; a return with a TRV gets nothing added.
        If HasTRV AndAlso Not IsReturn Then
            mult.TotalMult += 0.35
        End If

        ' The return sign flip runs last, so it also negates the 1.1 set for a linear slot with
        ' plenum A, giving -1.1. Moving it earlier would leave that case positive.
        If IsReturn Then
            mult.StaticMult *= -1
        End If

        Return mult
    End Function

    ''' <summary>
    ''' Formats the three multipliers on one line for the pressure traces in CalcPressureFromCore.
    ''' </summary>
    Public Shared Function RecordPressureMultipliers(ByVal mult As PressureMultipliers) As String
        Dim s As String = String.Format("PvMult={0} PsMult={1} PtMult={2}", _
                                        mult.VelocityMult, mult.StaticMult, mult.TotalMult)
        Return s
    End Function

#End Region

    ''' <summary>
    ''' Uses the same bracket-and-interpolate lookup as GetLwArrayGRD, keyed on the corevelocity
    ''' column instead of CFM.
    ''' </summary>
    Public Shared Function GetLwArrayByCoreVelocity(nCoreVelocity As Integer, dt As GRDDataSet.GRDSoundDataTable) As ArrayList

        Dim al As New ArrayList(6)
        Dim i As Integer, j As Integer
        Dim drs() As DataRow = dt.Select("", "corevelocity ASC")
        Dim oblist As New List(Of String) From {"OB2", "OB3", "OB4", "OB5", "OB6", "OB7"}

        For i = 0 To UBound(drs)
            ' A target below the first row passes over row 0 and is extrapolated from rows 0 and 1
            ' on the next pass.
            If SafeGetInt(drs(i)("corevelocity"), 0) >= nCoreVelocity Then
                If drs(i)("corevelocity") = nCoreVelocity Then
                    For j = 0 To oblist.Count - 1
                        al.Add(drs(i)(oblist(j)))
                    Next
                    Exit For
                Else
                    If i <> 0 Then
                        For j = 0 To oblist.Count - 1
                            al.Add(Decimal.Round(Interpolate(nCoreVelocity, drs(i - 1)("corevelocity"), drs(i)("corevelocity"), drs(i - 1)(oblist(j)), drs(i)(oblist(j))), 2, MidpointRounding.AwayFromZero))
                        Next
                        Exit For
                    End If
                End If
            End If
        Next

        ' i ends one past the last index only when the loop runs out without an Exit For, for
        ' example with a target above every row or an empty table. The returned list is then
        ' empty.
        If i > UBound(drs) Then
            ProgramTracer.TraceOut("Sound Data interpolation impossible.  Core Velocity(" & CStr(nCoreVelocity) & ") entered is more than the highest in the sound data table")
        End If
        Return al
    End Function

    ''' <summary>
    ''' Shifts every band of an Lw list by a single decibel amount based on the core area relative
    ''' to the reference area. Example: a 2 ft² core against a 1 ft² reference adds 10·log10(2) ≈
    ''' 3.01 to each band. A new list is returned and aLW is not modified.
    ''' </summary>
    Public Shared Function CalcCoreAreaAdjustment(aLW As ArrayList, dCoreAreaReference As Double, dCoreArea As Double) As ArrayList

        Dim al As New ArrayList()
        Dim Lw As Double
        Dim dCoreAdj As Double

        'Were adding a positive adjustment the larger the core area.  This will happen for large many cores large Lw drops and small NC drops
        dCoreAdj = 10 * Math.Log10(dCoreArea / dCoreAreaReference)
        If dCoreArea < dCoreAreaReference Then
            dCoreAdj *= -1
        End If

        ' Each element is converted to Double as it is read, and the same adjustment is added to
        ' every band.
        For Each Lw In aLW
            al.Add(Lw + dCoreAdj)
        Next

        Return al
    End Function

    ''' <summary>
    ''' Finds the six band values for a given RC from the RC lookup table, using the same sorted
    ''' scan and interpolation as GetLwArrayGRD. CalcRCGRD calls it with the average of three sound
    ''' pressure bands. An RC above every row returns an empty list.
    ''' </summary>
    Public Shared Function GetRCArrayGRD(RC As Double, dt As GRDDataSet.GRDRCLookupDataTable) As ArrayList
        Dim al As New ArrayList(6)
        Dim i As Integer, j As Integer
        Dim drs() As DataRow = dt.Select("", "RC ASC")
        Dim oblist As New List(Of String) From {"OB2", "OB3", "OB4", "OB5", "OB6", "OB7"}

        For i = 0 To UBound(drs)
            ' Below the first row, row 0 is passed over and row 1 extrapolates downward, as in the
            ' other lookups.
            If drs(i)("RC") >= RC Then
                If drs(i)("RC") = RC Then
                    For j = 0 To oblist.Count - 1
                        al.Add(drs(i)(oblist(j)))
                    Next
                    Exit For
                Else
                    If i <> 0 Then
                        For j = 0 To oblist.Count - 1
                            al.Add(Decimal.Round(Interpolate(RC, drs(i - 1)("RC"), drs(i)("RC"), drs(i - 1)(oblist(j)), drs(i)(oblist(j))), 2, MidpointRounding.AwayFromZero))
                        Next
                        Exit For
                    End If
                End If
            End If
        Next

        Return al
    End Function

#Region "NC Calculators GRD"

    Public Shared Function CalcNCGRD(ByVal Lw As ArrayList, _
                                     ByVal Attenuation As ArrayList, _
                                     Optional ByRef sTooltipinfo As String = "") As Double

        ' Turns Lw and attenuation into sound pressure per band, maps each band to an NC value
        ' with a linear formula and returns the largest. Both lists need at least six numeric
        ' items. Example: an OB2 Lp of 50 gives 1.28 × 50 − 31.6 = 32.4; if no other band is
        ' higher, the result is 32.4.
        Dim varNC1 As Double, varNC2 As Double, varNC3 As Double, varNC4 As Double, varNC5 As Double, varNC6 As Double, maxNC As Double
        Dim alLp As New ArrayList(6)
        Dim i As Integer

        For i = 0 To 5
            alLp.Add(Lw.Item(i) - Attenuation.Item(i))
        Next

        varNC1 = 1.28 * alLp(0) - 31.6
        varNC2 = 1.18 * alLp(1) - 18.9
        varNC3 = 1.09 * alLp(2) - 8.5
        varNC4 = 1.02 * alLp(3) - 2.2

        ' The two upper bands are set to 0 when their value is below 5. For example, an OB6 Lp of
        ' 3 gives 3 + 1 = 4, which becomes 0.
        If alLp(4) + 1 < 5 Then
            varNC5 = 0
        Else
            varNC5 = alLp(4) + 1
        End If

        If 0.98 * alLp(5) + 3.1 < 5 Then
            varNC6 = 0
        Else
            varNC6 = 0.98 * alLp(5) + 3.1
        End If

        ' Starting the maximum at 0 means the result is never negative, even when every band
        ' formula is.
        maxNC = 0

        maxNC = Math.Max(maxNC, varNC1)
        maxNC = Math.Max(maxNC, varNC2)
        maxNC = Math.Max(maxNC, varNC3)
        maxNC = Math.Max(maxNC, varNC4)
        maxNC = Math.Max(maxNC, varNC5)
        maxNC = Math.Max(maxNC, varNC6)

        ' The six per-band values go back to the caller through the optional ByRef string,
        ' comma-separated and unformatted.
        sTooltipinfo = CStr(varNC1) & "," & CStr(varNC2) & "," & CStr(varNC3) & "," & CStr(varNC4) & "," & CStr(varNC5) & "," & CStr(varNC6)

        Return maxNC
    End Function

    ''' <summary>
    ''' Solves a log-linear rating line for NC: the log of velocity minus the log of the intercept,
    ''' divided by the slope, plus 10·log10 of core area over reference area. Example: velocity
    ''' 1000, intercept 100, slope 0.05 and equal areas give (3 − 2) / 0.05 = 20.
    ''' </summary>
    Public Shared Function CalcNCFromNCSlopeAndCoreVelocity(dNCSlope As Double, dNCIntercept As Double, dCoreVel As Double, dCoreArea As Double, dRefCoreArea As Double) As Double
        Dim dNC As Double = 0.0R

        ' Both areas and the slope must be positive for the division and the area ratio's log.
        ' Otherwise the result stays 0 and only an error is traced.
        If dCoreArea > 0 AndAlso dRefCoreArea > 0 AndAlso dNCSlope > 0 Then
            dNC = (Math.Log10(dCoreVel) - Math.Log10(dNCIntercept)) / dNCSlope + 10.0R * Math.Log10(dCoreArea / dRefCoreArea)

            ProgramTracer.TraceOut("NC Calc (from slope w/ CoreArea): NCSlope=" & CStr(dNCSlope) _
                                   & " NCIntercept=" & CStr(dNCIntercept) _
                                   & " CoreVel=" & CStr(dCoreVel) _
                                   & " CoreArea=" & CStr(dCoreArea) _
                                   & " RefCoreArea=" & CStr(dRefCoreArea))
        Else
            ProgramTracer.TraceOut("CalcNCFromNCSlopeAndCoreVelocity: Error detected CoreArea=" & CStr(dCoreArea) & " NCSlope=" & CStr(dNCSlope))
        End If

        ' A non-positive velocity or a negative intercept gives NaN or minus infinity from the
        ' logs. Any NaN or negative NC is clamped to 0 here.
        If Double.IsNaN(dNC) OrElse dNC < 0.0R Then
            dNC = 0.0R
        End If

        Return dNC
    End Function

    ''' <summary>
    ''' Uses the same rating line as the core-velocity version, but the input is CFM per foot of
    ''' slot and the area term is 10·log10 of the slot area alone, with no reference. A slot area of
    ''' 1 adds nothing, and 0.5 subtracts about 3.01.
    ''' </summary>
    Public Shared Function CalcNCFromNCSlopeAndSlotVelocity(dNCSlope As Double, dNCIntercept As Double, _
                                                            dCFMPerFootSlot As Double, dSlotArea As Double) As Double
        Dim dNC As Double = 0.0R

        ' Only the slot area and slope are checked here. CFM per foot and the intercept reach the
        ' logs unchecked and are handled by the clamp below.
        If dSlotArea > 0 AndAlso dNCSlope > 0 Then
            dNC = (Math.Log10(dCFMPerFootSlot) - Math.Log10(dNCIntercept)) / dNCSlope + 10.0R * Math.Log10(dSlotArea)

            ProgramTracer.TraceOut("NC Calc (from slope w/ SlotVelocity):" & _
                                   "  NCSlope=" & CStr(dNCSlope) _
                                   & " NCIntercept=" & CStr(dNCIntercept) _
                                   & " CFMPerFootSlot=" & CStr(dCFMPerFootSlot) _
                                   & " SlotArea=" & CStr(dSlotArea))
        Else
            ProgramTracer.TraceOut("CalcNCFromNCSlopeAndSlotVelocitY: Divide by zero detected" & _
                                   " NCSlope=" & CStr(dNCSlope))
        End If

        If Double.IsNaN(dNC) OrElse dNC < 0.0R Then
            dNC = 0.0R
        End If

        Return dNC
    End Function

    ''' <summary>
    ''' Uses the rating line with no area term: NC = (log10 CFM − log10 intercept) / slope, clamped
    ''' to 0 for NaN or negative results. Example: CFM 400, intercept 100 and slope 0.04 give 0.602
    ''' / 0.04 ≈ 15.05.
    ''' </summary>
    Public Shared Function CalcNCFromNCSlopeAndCFM(dNCSlope As Double, dNCIntercept As Double, dCFM As Double) As Double
        Dim dNC As Double = 0.0R

        If dNCSlope > 0 Then
            dNC = (Math.Log10(dCFM) - Math.Log10(dNCIntercept)) / dNCSlope

            ProgramTracer.TraceOut("NC Calc (from slope and cfm): " & _
                                   " NCSlope=" & CStr(dNCSlope) _
                                   & " NCIntercept=" & CStr(dNCIntercept))
        Else
            ProgramTracer.TraceOut("CalcNCFromNCSlopeAndCFM: Divide by zero detected" & _
                                    " NCSlope=" & CStr(dNCSlope))
        End If

        If Double.IsNaN(dNC) OrElse dNC < 0.0R Then
            dNC = 0.0R
        End If

        Return dNC
    End Function

    ''' <summary>
    ''' Adjusts an initial NC for mounting height and airflow. The constant terms add up to +32,
    ''' because 3·log10(1000) is 9. Example: initial 30, height 10 and CFM 400 give 30 + 16 −
    ''' 10·log10(4.5) − 5·log10(4000) − 9 + 25 ≈ 37.46.
    ''' </summary>
    Public Shared Function CalcAdjustedNCFromSlopeAndCFM(dCFM As Double, dNCInitial As Double, dMountHeight As Double) As Double
        Dim dAdjNC As Double = 0.0R

        ' Only the initial NC and the height are checked. A height below 5.5 makes the first log
        ' NaN, which the clamp below turns into 0.
        If dNCInitial > 0 AndAlso dMountHeight > 0 Then
            dAdjNC = dNCInitial + 16.0R - 10.0R * Math.Log10(dMountHeight - 5.5) - 5.0R * Math.Log10(dCFM * dMountHeight) - 3.0R * Math.Log10(1000.0R) + 25.0R

            ProgramTracer.TraceOut("NC Calc (from slope and cfm): " & _
                                   " dNCInitial=" & CStr(dNCInitial) _
                                   & " MountHeight=" & CStr(dMountHeight))
        Else
            ProgramTracer.TraceOut("CalcNCFromNCSlopeAndCFM: Divide by zero detected" & _
                                    " NCInitial=" & CStr(dNCInitial))
        End If

        If Double.IsNaN(dAdjNC) OrElse dAdjNC < 0.0R Then
            dAdjNC = 0.0R
        End If

        Return dAdjNC
    End Function
#End Region

#Region "RC Calculators GRD"
    Public Shared Function CalcRCGRD(ByVal Lw As ArrayList, _
                                     ByVal Attenuation As ArrayList, _
                                     ByVal RCLookup As GRDDataSet.GRDRCLookupDataTable, _
                                     ByRef dBA As Double, _
                                     ByRef sQualityCode As String, _
                                     Optional ByRef sTooltipinfo As String = "") As Double

        ' Computes band sound pressure as Lw minus attenuation. Both lists need six items, with
        ' indices 0 to 5 matching OB2 to OB7.
        Dim alLp As New ArrayList(6)
        Dim i As Integer
        For i = 0 To 5
            alLp.Add(Lw.Item(i) - Attenuation.Item(i))
        Next

        ' The returned rating is this plain mean of the middle three bands, indices 2 to 4; the
        ' lookup below only feeds the quality code. Example: 40, 38 and 36 give 38.
        Dim dSPLAverage As Double = (alLp(2) + alLp(3) + alLp(4)) / 3

        'Go look up in the table which row displays a difference bewteen each SPL and get a filled array of NRs
        Dim NR As New ArrayList(6)
        ' The lookup must yield six values. An average above every RC row gives an empty list, and
        ' the indexing below then throws.
        NR = GetRCArrayGRD(dSPLAverage, RCLookup)

        ' Each delta is how far a band sits above (positive) or below (negative) the looked-up
        ' value for that band.
        Dim dDeltaOB2 As Double = alLp(0) - NR(0)
        Dim dDeltaOB3 As Double = alLp(1) - NR(1)
        Dim dDeltaOB4 As Double = alLp(2) - NR(2)
        Dim dDeltaOB5 As Double = alLp(3) - NR(3)
        Dim dDeltaOB6 As Double = alLp(4) - NR(4)
        Dim dDeltaOB7 As Double = alLp(5) - NR(5)

        'Calculate 500 and 1000 Logarithmic Averages per the following formulas per specs: (Added 07/08/2013)
        '500 Logarithmic Average= : 10*Log10(((10^(Delta NR OB2/10))+(10^(Delta NR OB3/10))+(10^(Delta NR OB4/10)))/3)
        '1000 Logarithmic Average=: 10*Log10(((10^(Delta NR OB5/10))+(10^(Delta NR OB6/10))+(10^(Delta NR OB7/10)))/3)

        Dim d500LogAvg As Double = 10 * Math.Log((10 ^ (0.1 * dDeltaOB2) + 10 ^ (0.1 * dDeltaOB3) + 10 ^ (0.1 * dDeltaOB4)) / 3, 10)
        ' Energy-averages the upper three deltas in the same way as the lower three. Three deltas
        ' of 0 give 0, and three of 3 give 3.
        Dim d1000LogAvg As Double = 10 * Math.Log((10 ^ (0.1 * dDeltaOB5) + 10 ^ (0.1 * dDeltaOB6) + 10 ^ (0.1 * dDeltaOB7)) / 3, 10)

        'Calculate the absolute value of the difference of the Average Logarithmic Averages for each band.
        Dim dDiff500over1000 As Double = Math.Abs(d1000LogAvg - d500LogAvg)

        ' Negative averages are raised to 0 only for the R-versus-H comparison. The spread test
        ' uses the unclamped values.
        Dim d500LogAvgNoNeg As Double
        If d500LogAvg < 0 Then
            d500LogAvgNoNeg = 0
        Else
            d500LogAvgNoNeg = d500LogAvg
        End If

        Dim d1000LogAvgNoNeg As Double
        If d1000LogAvg < 0 Then
            d1000LogAvgNoNeg = 0
        Else
            d1000LogAvgNoNeg = d1000LogAvg
        End If

        ' A spread under 6 gives N. Otherwise the code is R when the lower group is higher, and H
        ' when the upper group is higher or both clamp to 0. Example: averages of 3 and 10 give a
        ' spread of 7 and H.
        If dDiff500over1000 < 6 Then
            sQualityCode = "N"
        ElseIf d500LogAvgNoNeg > d1000LogAvgNoNeg Then
            sQualityCode = "R"
        Else
            sQualityCode = "H"
        End If

        ' These per-band offsets are applied to Lp before the energy sum that gives dBA.
        Dim dNCRCOctaveBand2 As Double = alLp(0) - 16.1
        Dim dNCRCOctaveBand3 As Double = alLp(1) - 8.6
        Dim dNCRCOctaveBand4 As Double = alLp(2) - 3.2
        Dim dNCRCOctaveBand5 As Double = alLp(3) - 0

        Dim dNCRCOctaveBand6 As Double
        Dim dNCRCOctaveBand7 As Double


        'RC Prodedure
        dNCRCOctaveBand6 = alLp(4) + 1.2
        dNCRCOctaveBand7 = alLp(5) + 1

        ' dBA is 10·log10 of the sum of 10^(L/10) over the six offset bands, rounded to a whole
        ' number with halves away from zero. Six bands at 30 after offsets give 30 + 10·log10(6) ≈
        ' 37.8, returned as 38.
        dBA = CDbl(Decimal.Round(10 * Math.Log( _
                                         10 ^ (dNCRCOctaveBand2 / 10) + _
                                         10 ^ (dNCRCOctaveBand3 / 10) + _
                                         10 ^ (dNCRCOctaveBand4 / 10) + _
                                         10 ^ (dNCRCOctaveBand5 / 10) + _
                                         10 ^ (dNCRCOctaveBand6 / 10) + _
                                         10 ^ (dNCRCOctaveBand7 / 10), 10), _
                                    0, MidpointRounding.AwayFromZero))

        Return dSPLAverage
    End Function

    ''' <summary>
    ''' Returns a step addition for an NC value. The pattern test comes first: patterns 41 and 42
    ''' get 2 whatever the NC. Otherwise the addition is 0 up to 28, then 1 to 6 for NC up to 31,
    ''' 33, 35, 37, 39 and 43, and 7 from 44. Example: NC 36 gets 4.
    ''' </summary>
    Public Shared Function CalculateNCAddForDDiffuserWithOB(NC As Integer, sCorePattern As String) As Integer
        Dim nNCAdd As Integer
        If sCorePattern = "41" Or sCorePattern = "42" Then
            nNCAdd = 2
        ElseIf NC <= 28 Then
            nNCAdd = 0
        ElseIf NC <= 31 Then
            nNCAdd = 1
        ElseIf NC <= 33 Then
            nNCAdd = 2
        ElseIf NC <= 35 Then
            nNCAdd = 3
        ElseIf NC <= 37 Then
            nNCAdd = 4
        ElseIf NC <= 39 Then
            nNCAdd = 5
        ElseIf NC <= 43 Then
            nNCAdd = 6
        ElseIf NC >= 44 Then
            nNCAdd = 7
        End If

        Return nNCAdd
    End Function

#End Region

#Region "Power Addition & Subtraction Functions"

    ''' <summary>
    ''' Subtracts attenuation from Lw band by band for the first six items and returns a new list.
    ''' Each list needs at least six numeric items.
    ''' </summary>
    Public Shared Function CalcLpFromLw(ByVal aLw As ArrayList, ByVal aAtt As ArrayList) As ArrayList

        Return New ArrayList(6) From { _
                aLw(0) - aAtt(0), _
                aLw(1) - aAtt(1), _
                aLw(2) - aAtt(2), _
                aLw(3) - aAtt(3), _
                aLw(4) - aAtt(4), _
                aLw(5) - aAtt(5)}
    End Function

    ''' <summary>
    ''' Adds the two lists item by item as plain numbers, for as many items as aLw2 holds. aLw1 must
    ''' be at least that long.
    ''' </summary>
    Public Shared Function AddPowerLevels(ByVal aLw1 As ArrayList, ByVal aLw2 As ArrayList) As ArrayList

        Dim temp As New ArrayList(6)

        For i As Integer = 0 To aLw2.Count - 1
            temp.Add(aLw1(i) + aLw2(i))
        Next
        Return temp
    End Function

    ''' <summary>
    ''' Subtracts array2 from array1 over the first six items and raises each result to at least
    ''' minimum. Example: 40 − 45 with a minimum of 0 gives 0, and 50 − 45 gives 5.
    ''' </summary>
    Public Shared Function SubtractArrays(array1 As ArrayList, array2 As ArrayList, minimum As Integer)
        Dim al As New ArrayList()
        For i As Integer = 0 To 5
            al.Add(Math.Max(minimum, array1(i) - array2(i)))
        Next
        Return al
    End Function

#End Region

    ''' <summary>
    ''' Turns a temperature-difference code such as 20C or 15H into a factor. The factor stays 1
    ''' when the string is empty, has neither letter, or its number is read as 0 or less.
    ''' </summary>
    Public Shared Function CalcTempDifferenceFactor_LinearSlot(sTempDiff As String) As Double
        Dim TEMPDIFF As Double = 1

        If Not String.IsNullOrEmpty(sTempDiff) Then
            ' Both letters are removed wherever they appear before the number is read.
            Dim MyInteger As Double = SafeGetDbl(sTempDiff.Replace("C", "").Replace("H", ""), 0.0R)

            ' C is tested before H, so a string containing both letters uses the C formula.
            If sTempDiff.Contains("C") Then
                If MyInteger > 0 Then
                    ' Example: 20C gives (0.99909 − 0.2163)^−0.83565 = 0.78279^−0.83565 ≈ 1.227.
                    TEMPDIFF = (0.99909 + -0.010815 * MyInteger) ^ -0.83565
                    TEMPDIFF = Math.Abs(TEMPDIFF)
                End If
            ElseIf sTempDiff.Contains("H") Then
                If MyInteger > 0 Then
                    ' Example: 20H gives 0.99994 · e^(−0.3291 − 0.01315) + 0.0609 ≈ 0.771.
                    TEMPDIFF = 0.99994 * Math.Exp(-0.016455 * MyInteger + -0.0029411 * Math.Sqrt(MyInteger)) + 0.0030442 * MyInteger
                    TEMPDIFF = Math.Abs(TEMPDIFF)
                End If
            End If
        End If
        Return TEMPDIFF
    End Function

    ''' <summary>
    ''' Parses the code the same way as the linear-slot version but uses natural-log curves, since
    ''' Math.Log with one argument is the natural logarithm. C gives 0.2014·ln(n) + 0.873, and H
    ''' gives −0.192·ln(n) + 1.1053. Example: 20C ≈ 1.476 and 20H ≈ 0.530.
    ''' </summary>
    Public Shared Function CalcTempDifferenceFactor_Circular(sTempDiff As String) As Double
        Dim TEMPDIFF As Double = 1

        If Not String.IsNullOrEmpty(sTempDiff) Then
            Dim MyInteger As Double = SafeGetDbl(sTempDiff.Replace("C", "").Replace("H", ""), 0.0R)

            If sTempDiff.Contains("C") Then
                If MyInteger > 0 Then
                    TEMPDIFF = 0.2014 * Math.Log(MyInteger) + 0.873
                    TEMPDIFF = Math.Abs(TEMPDIFF)
                End If
            ElseIf sTempDiff.Contains("H") Then
                If MyInteger > 0 Then
                    TEMPDIFF = -0.192 * Math.Log(MyInteger) + 1.1053
                    TEMPDIFF = Math.Abs(TEMPDIFF)
                End If
            End If
        End If
        Return TEMPDIFF
    End Function

#Region "Grille Factor"

    'Going to increase accuracy, when there isn't angle defined, by area and better accuracy through covering actual areas.  (AppEng-1428, 8/20/2013
    Public Shared Function GetTotalHoleArea(dtHoles As DataTable,
                                            strPatternCode As String,
                                            dWidth As Double,
                                            dHeight As Double) As Double

        ' Looks up the pattern's hole spacing and single-hole area, then counts the whole holes
        ' that fit across and down after a 0.5 margin. It returns their total area converted from
        ' square inches to square feet. The result is 0 when the pattern code is empty, the table
        ' is missing or no row matches.
        Dim dAreaFt2 As Double = 0.0R

        If Not String.IsNullOrEmpty(strPatternCode) AndAlso dtHoles IsNot Nothing Then
            ' Single quotes are doubled so that a code containing one still forms a valid filter
            ' literal.
            Dim strWhere As String = "[PatternCode] = '" & strPatternCode.Replace("'", "''") & "'"
            Dim dr As DataRow = UtilityFunctions.SafeGetRow(dtHoles, strWhere)
            If dr IsNot Nothing Then
                Dim dHoleSpacing As Double = SafeGetDbl(dr("HoleSpacing"), 0.0R)
                Dim dHoleArea_in2 As Double = SafeGetDbl(dr("HoleArea"), 0.0R)

                ' Example: width 12, height 6 and spacing 1 give floor(11.5) = 11 holes across and
                ' floor(5.5) = 5 down. With a hole area of 0.1, that is 55 × 0.1 / 144 ≈ 0.0382.
                Dim dNumAcross As Double = Math.Floor((dWidth - 0.5) / dHoleSpacing)
                Dim dNumDown As Double = Math.Floor((dHeight - 0.5) / dHoleSpacing)

                dAreaFt2 = dNumAcross * dNumDown * dHoleArea_in2 / 144.0R
            End If
        End If

        Return dAreaFt2
    End Function

#End Region

#Region "Linear Slot Calculations"

    ''' <summary>
    ''' Caps the active length at the maximum; shorter lengths pass through unchanged.
    ''' </summary>
    Public Shared Function CalcNormalizedActiveLength(dActiveLength As Double, dMaxActiveLength As Double) As Double
        Dim dNormalizedActiveLength As Double = dActiveLength
        'Since the maximum ACTIVE length is specified, make sure that the value entered is within bounds.
        If dActiveLength > dMaxActiveLength Then
            dNormalizedActiveLength = dMaxActiveLength
        End If
        Return dNormalizedActiveLength
    End Function

    ''' <summary>
    ''' Keeps area per unit length constant when the length is capped. Example: active length 10,
    ''' maximum 8 and slot area 0.5 give 0.4, which is 0.05 per unit in both cases.
    ''' </summary>
    Public Shared Function CalcNormalizedSlotArea(dSlotArea As Double, dActiveLength As Double, dMaxActiveLength As Double) As Double
        'Since the maximum ACTIVE length is specified, make sure that the value entered is within bounds.
        'Adjustment needed if the slot AREA needs to be ratio'd based on the ACTIVE length
        Dim dNormalizedSlotArea As Double = dSlotArea
        If dActiveLength > dMaxActiveLength Then
            dNormalizedSlotArea = dMaxActiveLength / dActiveLength * dSlotArea
        End If
        Return dNormalizedSlotArea
    End Function

#End Region

#Region "Basic straight line interpolation"

    ''' <summary>
    ''' A basic straight line interpolation (and extrapolation) function.
    ''' </summary>
    ''' <param name="dDesiredLookup">
    ''' The known value for lookup.
    ''' </param>
    ''' <param name="dLowerCloseLookup">
    ''' The closer lower number to our known.  The known number may be the same as this.
    ''' </param>
    ''' <param name="dHigherCloseLookup">
    ''' The closer higher number to our known.  The known number may be the same as this.
    ''' </param>
    ''' <param name="dLowerCloseValue">
    ''' The value associated with the closer lower lookup.
    ''' </param>
    ''' <param name="dHigherCloseValue">
    ''' The value associated with the closer higher lookup.
    ''' </param>
    ''' <returns>
    ''' An interpolated value for DesiredLookup.
    ''' </returns>
    ''' <remarks>
    ''' The known number can be higher than dHigherCloseLookup and the resulting value will be extrapolated from dHigherCloseValue.
    ''' The known number can be lower than dLowerCloseLookup and the resulting value will be extrapolated from dLowerCloseValue.
    ''' There is no known reason why the known number cannot be between the closer lower and higher, this just may not cover this scenario.
    ''' </remarks>
    Public Shared Function Interpolate(dDesiredLookup As Double,
                                       dLowerCloseLookup As Double,
                                       dHigherCloseLookup As Double,
                                       dLowerCloseValue As Double,
                                       dHigherCloseValue As Double) As Double
        ' Returns the table value on an exact lookup match. Otherwise it applies the two-point
        ' straight-line formula, which also extends beyond either end. Example: 450 between 400
        ' (30) and 500 (40) gives 30 + 0.5 × 10 = 35, and 550 gives 45.
        Dim dResult As Double

        'To save time, if we nailed on directly in the table, just use it.
        If dDesiredLookup = dLowerCloseLookup Then
            dResult = dLowerCloseValue
        ElseIf dDesiredLookup = dHigherCloseLookup Then
            dResult = dHigherCloseValue
        Else
            dResult = dLowerCloseValue + _
                        ((dDesiredLookup - dLowerCloseLookup) / _
                        (dHigherCloseLookup - dLowerCloseLookup)) * _
                        (dHigherCloseValue - dLowerCloseValue)
        End If

        Return dResult
    End Function

    Public Shared Function BiLinearInterpolate(x As Double,
                                               y As Double,
                                               x1 As Double,
                                               y1 As Double,
                                               x2 As Double,
                                               y2 As Double,
                                               q11 As Double,
                                               q12 As Double,
                                               q21 As Double,
                                               q22 As Double) As Double

        ' q11, q21, q12 and q22 are the values at (x1,y1), (x2,y1), (x1,y2) and (x2,y2). The two
        ' rows are blended along x first, then the two results along y. Example: at the midpoint
        ' of both ranges the result is the mean of the four corners.
        Dim bi As Double

        'Re-wrote this as: http://en.wikipedia.org/wiki/Bilinear_interpolation  Excel calculation basically leaning on the left hand side of the grid.

        'Check for slicing (in which case, no interpolation is possible)
        If x2 - x1 = 0 AndAlso y2 - y1 = 0 Then
            'Interpolation not possible, so we will just return one cell.
            bi = q11
        ElseIf x2 - x1 = 0 Then
            'Simple Linear Interpolation across Y
            bi = Interpolate(y, y1, y2, q11, q12)
        ElseIf y2 - y1 = 0 Then
            'Simple Linear Interpolation across X
            bi = Interpolate(x, x1, x2, q11, q21)
        Else
            ' Reached only when both spans are non-zero, so the divisions below are defined.
            Dim rx0 As Double, rx1 As Double
            rx0 = ((x2 - x) / (x2 - x1)) * q11 + ((x - x1) / (x2 - x1)) * q21
            rx1 = ((x2 - x) / (x2 - x1)) * q12 + ((x - x1) / (x2 - x1)) * q22
            bi = ((y2 - y) / (y2 - y1)) * rx0 + ((y - y1) / (y2 - y1)) * rx1
        End If

        Return bi
    End Function
#End Region

#Region "Regression"

    ''' <summary>
    ''' Fits an ordinary least-squares line to the paired values and evaluates it at X. The slope is
    ''' the sum of deviation products over the sum of squared x deviations, and the intercept is
    ''' mean y minus slope times mean x. Example: x 1, 2, 3 with y 2, 4, 6 give slope 2 and
    ''' intercept 0, so X = 4 returns 8.
    ''' </summary>
    Public Shared Function ForecastValue(X As Double, x_Values As Double(), y_Values As Double()) As Double
        'Forescast NCSlope as a function of Width.
        'DO NOT USE x_Values as the magnitude of Width but will simply use consecutive integers as the data if the data is equally spaced.
        'This prevents NC slope from being extrapolated out to too great of an extent (in particular NC slope going to 0).
        Dim x_mean As Double = 0
        Dim y_mean As Double = 0.0
        Dim b As Double = 0.0
        Dim a As Double = 0.0
        Dim sum0 As Double = 0.0
        Dim sum1 As Double = 0.0
        Dim i As Integer = 0

        For i = 0 To x_Values.Length - 1
            x_mean += x_Values(i)
        Next
        x_mean /= x_Values.Length

        For i = 0 To y_Values.Length - 1
            y_mean += y_Values(i)
        Next
        y_mean /= y_Values.Length

        ' This loop runs over the y array, so x_Values must have at least as many items. Identical
        ' x values make sum1 zero and leave the slope undefined.
        For i = 0 To y_Values.Length - 1
            sum0 += (x_Values(i) - x_mean) * (y_Values(i) - y_mean)
            sum1 += ((x_Values(i) - x_mean) ^ 2)
        Next

        b = sum0 / sum1
        a = y_mean - (b * x_mean)

        Return a + (b * X)
    End Function
#End Region

#Region "Array <---> String Functions"

    ''' <summary>
    ''' Joins list items with ~, the separator StringToLwArray splits on, converting each item to
    ''' String as it is read. A missing list gives a single space, and an empty list gives an empty
    ''' string.
    ''' </summary>
    Public Shared Function ArrayToString(a As ArrayList) As String
        If a Is Nothing Then Return " "

        Dim s As String = ""
        For Each i As String In a
            If s = "" Then
                s = i
            Else
                s = s & "~" & i
            End If
        Next
        Return s
    End Function

    ''' <summary>
    ''' Splits a ~-joined string into exactly six items, kept as strings rather than numbers. Any
    ''' other count, or a missing string, is traced and replaced by six Integer zeros, so callers
    ''' always receive six entries. Example: 1~2~3~4~5~6 gives six strings, while 1~2~3 gives six
    ''' zeros.
    ''' </summary>
    Public Shared Function StringToLwArray(s As String) As ArrayList
        Dim alResult As New ArrayList()
        Dim sa() As String = Nothing
        If s IsNot Nothing Then
            sa = s.Split(New Char() {"~"c})
        End If

        ' A UBound of 5 means exactly six pieces, which takes exactly five separators.
        If sa Is Nothing OrElse UBound(sa) <> 5 Then
            ProgramTracer.TraceOut("StringToLwArray: Invalid Lw String passed in:  " & s)
            'Add 6 zeroes
            For n As Integer = 0 To 5
                alResult.Add(0)
            Next
        Else
            alResult.Add(sa(0))
            alResult.Add(sa(1))
            alResult.Add(sa(2))
            alResult.Add(sa(3))
            alResult.Add(sa(4))
            alResult.Add(sa(5))
        End If
        Return alResult
    End Function

    ''' <summary>
    ''' Checks only that the list exists and has six items; the item types and values are not
    ''' examined.
    ''' </summary>
    Public Shared Function IsValidLwArray(a As ArrayList) As Boolean
        If a IsNot Nothing AndAlso a.Count = 6 Then
            Return True
        Else
            Return False
        End If
    End Function

#End Region

    ''' <summary>
    ''' Rounds a positive fractional value up to the next half unit. A fraction above 0 and below
    ''' 0.5 goes to .5, a fraction of 0.5 or more goes to the next whole number, and a whole number
    ''' returns unchanged. Examples: 2.3 gives 2.5, 2.5 gives 3 and 2.7 gives 3.
    ''' </summary>
    Public Shared Function RoundUpTenth(ByVal dcNbr As Decimal) As Decimal

        Dim dcNewNbr As Decimal = 0

        If Not IsNumeric(dcNbr) Then
            Return dcNewNbr
        End If

        ' Convert.ToInt32 rounds, but only an exact whole value equals its rounded form, so 2.5
        ' passes on to the fraction check.
        If Convert.ToInt32(dcNbr) = dcNbr Then
            Return dcNbr
        End If

        ' The integer part is taken from the text before the decimal point and rebuilt with .5 or
        ' with 1 added. This relies on ToString writing a period as the decimal separator.
        Dim strNbr As String = dcNbr.ToString
        Dim arr() As String = strNbr.Split("."c)
        Dim dcFrac As Decimal = Math.Abs(dcNbr - Decimal.Truncate(dcNbr))

        If dcFrac >= 0.5D Then
            'Round Up to the next whole number
            dcNewNbr = Convert.ToDecimal(CInt(arr(0)) + 1)
        ElseIf dcFrac > 0D Then
            'Round Up to the next .5
            dcNewNbr = Convert.ToDecimal(arr(0) & ".5")
        Else
            dcNewNbr = dcNbr
        End If

        Return dcNewNbr
    End Function

    ''' <summary>
    ''' Divides by 3412.142 BTU per kW and rounds to two places; 10000 gives 2.93.
    ''' </summary>
    Public Shared Function Convert_BTUtoKW(iBTU As Integer) As Decimal
        Return Convert.ToDecimal(Math.Round(iBTU / 3412.142, 2))
    End Function

    Public Shared Function Convert_KWtoBTU(dblKW As Double) As Integer
        ' Example: 2.5 kW gives 8530.355, which is rounded to 8530 and returned as an Integer.
        Return Math.Round(Math.Round(dblKW * 3412.142, 0))
    End Function

    ''' <summary>
    ''' Uses the same factor scaled by 1000, since MBH is thousands of BTU per hour; 1 kW gives
    ''' 3.41.
    ''' </summary>
    Public Shared Function Convert_KWtoMBH(ByVal dcKW As Decimal) As Decimal
        Return Convert.ToDecimal(Math.Round(Convert.ToDouble(dcKW) * 3.412142, 2))
    End Function

    Public Shared Function Convert_MBHtoKW(ByVal dcMBH As Decimal) As Decimal
        Return Convert.ToDecimal(Math.Round(CDbl(dcMBH) / 3.412142, 2))
    End Function

    Public Shared Function Convert_BTUtoMBH(ByVal iBTU As Integer) As Decimal
        ' The / operator always divides as floating point in Visual Basic, so 1500 gives 1.5, not
        ' 1.
        Return Convert.ToDecimal(Math.Round(iBTU / 1000, 2))
    End Function

    Public Shared Function Convert_MetricToImperial(ByVal dcMetricValue As Decimal) As Decimal
        ' Multiplies by 3.2808399 feet per metre and rounds to two places; 10 gives 32.81.
        Dim dNewValue As Double = Convert.ToDouble(dcMetricValue) * 3.2808399
        Return Math.Round(dNewValue, 2)
    End Function

    Public Shared Function Convert_ImperialToMetric(ByVal dcImperialValue As Decimal) As Decimal
        ' Multiplies by 0.3048 metres per foot and rounds to two places; 10 gives 3.05.
        Dim dNewValue As Double = Convert.ToDouble(dcImperialValue) * 0.3048
        Return Math.Round(dNewValue, 2)
    End Function

    ''' <summary>
    ''' Convert the given value if we are in metric.
    ''' Returns a rounded integer.
    ''' </summary>
    Public Shared Function ConvertIfNeeded(value As Integer, sConversionFunction As String) As Integer
        ' Converts only when the current project is metric and UnitConversionDictionary has a
        ' non-empty formula under the given name. NCalc evaluates the formula with the value bound
        ' to the parameter x, ignoring case. Otherwise the value is returned unchanged. Example:
        ' the formula x*0.3048 with a value of 10 gives 3.048, which CInt turns into 3.
        Dim retVal As Integer
        If gCurrentProject.Defaults.IsMetric AndAlso UnitConversionDictionary.Keys.Contains(sConversionFunction) _
                AndAlso UnitConversionDictionary.Item(sConversionFunction) <> "" Then
            Dim e As NCalc.Expression = New NCalc.Expression(
                                        UnitConversionDictionary.Item(sConversionFunction), NCalc.EvaluateOptions.IgnoreCase)

            e.Parameters.Add("x", CDbl(value))
            Dim result As Object = e.Evaluate()
            ' CInt rounds to the nearest integer, sending halves to the even neighbour, so 2.5
            ' becomes 2 and 3.5 becomes 4.
            retVal = CInt(CDbl(result))
        Else
            retVal = value
        End If
        Return retVal
    End Function
    Public Shared Function ConvertIfNeeded(value As Double, sConversionFunction As String) As Double
        ' The Double overload applies the same rule but returns the NCalc result without rounding.
        Dim retVal As Double
        If gCurrentProject.Defaults.IsMetric AndAlso UnitConversionDictionary.Keys.Contains(sConversionFunction) _
                AndAlso UnitConversionDictionary.Item(sConversionFunction) <> "" Then
            Dim e As NCalc.Expression = New NCalc.Expression(
                                        UnitConversionDictionary.Item(sConversionFunction), NCalc.EvaluateOptions.IgnoreCase)

            e.Parameters.Add("x", CDbl(value))
            Dim result As Object = e.Evaluate()
            retVal = CDbl(result)
        Else
            retVal = value
        End If
        Return retVal
    End Function

    ''' <summary>
    ''' Use this one only when you cannot read gCurrentProject
    ''' Returns a rounded integer.
    ''' </summary>
    Public Shared Function SafeConvertIfNeeded(value As Integer, sConversionFunction As String, IsMetric As Boolean) As Integer
        ' Works like the Integer ConvertIfNeeded, but the metric flag comes from the caller, so
        ' gCurrentProject is never read.
        Dim retVal As Integer
        If IsMetric AndAlso UnitConversionDictionary.Keys.Contains(sConversionFunction) _
                AndAlso UnitConversionDictionary.Item(sConversionFunction) <> "" Then
            Dim e As NCalc.Expression = New NCalc.Expression(
                                        UnitConversionDictionary.Item(sConversionFunction), NCalc.EvaluateOptions.IgnoreCase)

            e.Parameters.Add("x", CDbl(value))
            Dim result As Object = e.Evaluate()
            retVal = CInt(CDbl(result))
        Else
            retVal = value
        End If
        Return retVal
    End Function
    ''' <summary>
    ''' Use this one only when you cannot read gCurrentProject
    ''' </summary>
    Public Shared Function SafeConvertIfNeeded(value As Double, sConversionFunction As String, IsMetric As Boolean) As Double
        ' The Double counterpart of the version that takes the metric flag from the caller; no
        ' rounding is applied.
        Dim retVal As Double
        If IsMetric AndAlso UnitConversionDictionary.Keys.Contains(sConversionFunction) _
                AndAlso UnitConversionDictionary.Item(sConversionFunction) <> "" Then
            Dim e As NCalc.Expression = New NCalc.Expression(
                                        UnitConversionDictionary.Item(sConversionFunction), NCalc.EvaluateOptions.IgnoreCase)

            e.Parameters.Add("x", CDbl(value))
            Dim result As Object = e.Evaluate()
            retVal = CDbl(result)
        Else
            retVal = value
        End If
        Return retVal
    End Function
End Class
