' Computes silencer selection output rows over a range of airflows. For each airflow it derives
' the face velocity from the base face area, interpolates insertion loss and self-noise
' octave-band levels from tables keyed by Velocity, runs the pressure calculation, and writes the
' results into an SLOutput row. CalculateSelectionMode makes one row per airflow for the current
' capacity. CalculateAutoMode repeats the work for every capacity found in the insertion loss
' table and keeps only rows that pass the minimum insertion loss check and, optionally, the
' maximum static pressure check. The steps pass results through shared fields (FaceVelocity,
' InsertionLossLevels, SelfNoiseLevels and the interpolation fields), so the face velocity must be
' computed before the sound levels for each airflow.
Imports System.Text

Public Class SilencerCalculator

    ''' <summary>
    ''' Source tables for the calculations. The insertion loss and self-noise tables need a Velocity
    ''' column and OB1 to OB8 band columns; auto mode also filters all three on a Capacity column.
    ''' </summary>
    Public dtInsertionLoss As New DataTable
    Public dtSelfNoise As New DataTable
    Public dtStaticPressure As New DataTable

    ''' <summary>
    ''' Target dataset; every calculated row is created from and added to its SLOutput table.
    ''' </summary>
    Public CalcOutput As dsCalcOutput

    ''' <summary>
    ''' Minimum insertion loss levels per octave band that a model must meet.
    ''' </summary>
    ''' <remarks></remarks>
    Public MinInsertionLossLevels As DataTable

    ''' <summary>
    ''' Maximum static pressure under which model must operate.
    ''' </summary>
    ''' <remarks></remarks>
    Public MaxStaticPressure As Double

    ''' <summary>
    ''' One calculator instance is reused for every airflow; its Pv, Ps and Pt are read right after
    ''' each CalcPressure_RectSilencer call.
    ''' </summary>
    Public clsPressureCalculator As New PressureCalculator

    ''' <summary>
    ''' Replaced on every CalculateInsertionLoss call. It stays empty when the table or area is
    ''' invalid, and is Nothing when the interpolation finds no usable data.
    ''' </summary>
    Public InsertionLossLevels As List(Of Double)

    ''' <summary>
    ''' Replaced on every CalculateSelfNoise call, with the same empty and Nothing cases as
    ''' InsertionLossLevels.
    ''' </summary>
    Public SelfNoiseLevels As List(Of Double)

    ''' <summary>
    ''' Rounded face velocity for the airflow being calculated, set by CalculateFaceVelocity and
    ''' read by both sound level calculations.
    ''' </summary>
    Public FaceVelocity As Double = 0.0

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Set only when an interpolation input falls outside the table range and never cleared, so it
    ''' can still hold a message from an earlier call.
    ''' </summary>
    Public ReturnMessage As String

    Public CalcMethod As String
    Public PressureCalcType As String
    Public nMinCFM As Integer
    Public nMaxCFM As Integer
    Public nIncrement As Integer
    ''' <summary>
    ''' Written into each row's Capacity column; CalculateAutoMode overwrites it for each capacity,
    ''' leaving the last one set when it returns.
    ''' </summary>
    Public iCapacity As Integer
    ''' <summary>
    ''' Passed to the pressure calculation. It is updated only when the static pressure table (or
    ''' its per-capacity filter) has exactly one row; otherwise the previous value carries over.
    ''' </summary>
    Public dVel1Inch As Double

    Public dBaseFaceArea As Double

    ''' <summary>
    ''' Interpolation working state: x is the lookup value, and x1 and x2 are the bracketing table
    ''' values. Each interpolation call overwrites these fields.
    ''' </summary>
    Protected x, y, x1, y1, x2, y2 As Double
    ''' <summary>
    ''' Band arrays of the lower (aq11) and upper (aq12) bracketing rows for the current
    ''' interpolation.
    ''' </summary>
    Protected aq11(), aq12(), aq21(), aq22() As Double

    Public PrintCalculations As Boolean = True

    ''' <summary>
    ''' Produces one output row per airflow step for the current capacity, using the full tables
    ''' unfiltered, and adds every row without any viability check.
    ''' </summary>
    Public Sub CalculateSelectionMode()

        Dim strState As String = "SL"

        Dim objPressureMultipliers As New PressureMultipliers

        If dtStaticPressure.Rows.Count = 1 Then
            dVel1Inch = SafeGetDbl(dtStaticPressure.Rows(0)("Vel1Inch"), 0)
        End If

        ' Inclusive stepping; for example, 500 to 1000 step 250 calculates 500, 750 and 1000.
        For nCalcCFM As Integer = nMinCFM To nMaxCFM Step nIncrement

            ProgramTracer.TraceOut("CALCULATING CFM=" & nCalcCFM)

            Dim drNew As dsCalcOutput.SLOutputRow
            drNew = CalcOutput.SLOutput.NewSLOutputRow

            Dim dPv, dPs, dPt As Double
            Dim dFaceVelocity As Double = 0

            ' Must run before the two sound level calls, because both read the FaceVelocity field
            ' instead of taking the velocity as an argument.
            CalculateFaceVelocity(dBaseFaceArea, nCalcCFM)
            CalculateInsertionLoss(dtInsertionLoss, dBaseFaceArea, nCalcCFM)

            Try
                ' Only the "T6" type runs a calculation; the Pv, Ps and Pt values are read from
                ' the calculator afterwards in either case.
                Select Case PressureCalcType
                    Case "T6"
                        clsPressureCalculator.CalcPressure_RectSilencer(nCalcCFM, dBaseFaceArea, dVel1Inch, objPressureMultipliers)
                End Select

                dPv = clsPressureCalculator.Pv
                dPs = clsPressureCalculator.Ps
                dPt = clsPressureCalculator.Pt

                dFaceVelocity = FaceVelocity
                drNew("Airflow") = nCalcCFM
                drNew("Capacity") = iCapacity.ToString
                drNew("NeckVelocity") = dFaceVelocity
                drNew("Pv") = dPv
                drNew("Ps") = dPs
                drNew("Pt") = dPt
                drNew("PvDisplay") = MyFormatterAndConverter.FormatValue(dPv, "Pv", gCurrentProject.Defaults.IsMetric, strState)
                drNew("PsDisplay") = MyFormatterAndConverter.FormatValue(dPs, "Ps", gCurrentProject.Defaults.IsMetric, strState)
                ' Total pressure for display is built from the already formatted Pv and Ps values
                ' rather than from dPt, so it agrees with the displayed parts. For example,
                ' displayed 0.12 and 0.35 give 0.47.
                Dim dTemp As Double = Math.Round(CDec(SafeGetDbl(drNew("PvDisplay"), 0) + SafeGetDbl(drNew("PsDisplay"), 0)), 2, MidpointRounding.AwayFromZero)
                drNew("PtDisplay") = MyFormatterAndConverter.FormatValue(dTemp, "Pt", gCurrentProject.Defaults.IsMetric, strState)

            Catch ex As Exception
                ' A pressure failure is reported, and the row still continues to the self-noise
                ' step and is added.
                HandleException(ex, True, True, "SL Calculate -- PRESSURE CALCS")

            End Try

            CalculateSelfNoise(dtSelfNoise, dBaseFaceArea, nCalcCFM)

            ' Band levels go into the row only after both sound calculations have refreshed their
            ' fields for this airflow.
            UpdateOutputRowWithCalcData(drNew, InsertionLossLevels, SelfNoiseLevels)

            PrintDetailsForOutputRow(drNew, dBaseFaceArea)

            CalcOutput.SLOutput.AddSLOutputRow(drNew)
        Next

    End Sub

    ''' <summary>
    ''' For each airflow step, tries every capacity in ascending order, filtering all three tables
    ''' to that capacity, and adds a row only if it meets the minimum insertion loss and, when
    ''' bFilterMaxPs is set, the maximum static pressure.
    ''' </summary>
    Public Sub CalculateAutoMode(bFilterMaxPs As Boolean)

        Dim strState As String = "SL"
        Dim objPressureMultipliers As New PressureMultipliers

        'Loop through each CFM (inc) to make a selection for dravatra (package)
        For nCalcCFM As Integer = nMinCFM To nMaxCFM Step nIncrement

            ProgramTracer.TraceOut("CALCULATING CFM=" & nCalcCFM)
            CalculateFaceVelocity(dBaseFaceArea, nCalcCFM)


            ' Capacities are listed from the unfiltered insertion loss table, so a capacity with
            ' no self-noise or pressure rows still gets a row, with empty self-noise levels.
            For Each iSelCapacity As Integer In GetAvailableCapacities(dtInsertionLoss)

                Dim drNew As dsCalcOutput.SLOutputRow
                drNew = CalcOutput.SLOutput.NewSLOutputRow
                iCapacity = iSelCapacity

                Dim tmpDtInsertLoss, tmpDtSelfNoise, tmpDtNozzlePressures As DataTable
                ' Filter expression such as "[Capacity] = 50", applied to copies so the source
                ' tables are never reduced.
                Dim sgQuery As String = "[Capacity] = " & iCapacity
                tmpDtInsertLoss = FilterAndCopyToTable(dtInsertionLoss.Copy, "", sgQuery, "", False)
                tmpDtSelfNoise = FilterAndCopyToTable(dtSelfNoise.Copy, "", sgQuery, "", False)
                tmpDtNozzlePressures = FilterAndCopyToTable(dtStaticPressure.Copy, "", sgQuery, "", False)


                If tmpDtNozzlePressures.Rows.Count = 1 Then
                    dVel1Inch = SafeGetDbl(tmpDtNozzlePressures.Rows(0)("Vel1Inch"), 0)
                End If

                'Additional table is used which will hold IL for an individual capacity for all CFM's, The row required will then be filtered. 
                CalculateInsertionLoss(tmpDtInsertLoss, dBaseFaceArea, nCalcCFM)

                Dim dPv, dPs, dPt As Double

                Try
                    Select Case PressureCalcType
                        Case "T6"
                            clsPressureCalculator.CalcPressure_RectSilencer(nCalcCFM, dBaseFaceArea, dVel1Inch, objPressureMultipliers)

                    End Select

                    dPv = clsPressureCalculator.Pv
                    dPs = clsPressureCalculator.Ps
                    dPt = clsPressureCalculator.Pt

                    drNew("Airflow") = nCalcCFM
                    drNew("Capacity") = iCapacity.ToString
                    drNew("NeckVelocity") = FaceVelocity
                    drNew("Pv") = dPv
                    drNew("Ps") = dPs
                    drNew("Pt") = dPt
                    drNew("PvDisplay") = MyFormatterAndConverter.FormatValue(dPv, "Pv", gCurrentProject.Defaults.IsMetric, strState)
                    drNew("PsDisplay") = MyFormatterAndConverter.FormatValue(dPs, "Ps", gCurrentProject.Defaults.IsMetric, strState)
                    Dim dTemp As Double = Math.Round(CDec(SafeGetDbl(drNew("PvDisplay"), 0) + SafeGetDbl(drNew("PsDisplay"), 0)), 2, MidpointRounding.AwayFromZero)
                    drNew("PtDisplay") = MyFormatterAndConverter.FormatValue(dTemp, "Pt", gCurrentProject.Defaults.IsMetric, strState)

                Catch ex As Exception
                    HandleException(ex, True, True, "SL Calculate -- PRESSURE CALCS")

                End Try

                CalculateSelfNoise(tmpDtSelfNoise, dBaseFaceArea, nCalcCFM)
                UpdateOutputRowWithCalcData(drNew, InsertionLossLevels, SelfNoiseLevels)

                '''' FILTER OUTPUT FOR NON VIABLE MODELS
                Dim bMeetIL As Boolean, bTestStaticP As Boolean

                ' Both checks read values already written into the row, so they must follow
                ' UpdateOutputRowWithCalcData.
                bMeetIL = TestRowForMinIL(drNew)
                If bFilterMaxPs Then
                    bTestStaticP = TestRowForMaxStaticPressure(drNew)
                Else
                    bTestStaticP = True
                End If

                ' Rejected rows are never added to the output or traced.
                If bMeetIL = True Then
                    If bTestStaticP = True Then
                        PrintDetailsForOutputRow(drNew, dBaseFaceArea)
                        CalcOutput.SLOutput.AddSLOutputRow(drNew)
                    End If
                End If

            Next

        Next

    End Sub

    ''' <summary>
    ''' Writes each band level into a column IL_OBn or SelfNoise_OBn, numbered from 1, plus a
    ''' dash-joined summary. A Nothing list leaves its columns untouched.
    ''' </summary>
    Private Sub UpdateOutputRowWithCalcData(dr As dsCalcOutput.SLOutputRow, ILLevels As List(Of Double), SNLevels As List(Of Double))

        If dr IsNot Nothing Then

            Dim iLevels As List(Of Double) = ILLevels
            Dim sLevels As List(Of Double) = SNLevels

            If iLevels IsNot Nothing Then
                For iOB As Integer = 0 To iLevels.Count - 1
                    Dim strColName As String = "IL_OB" & iOB + 1
                    dr(strColName) = iLevels(iOB)
                Next
                ' For example, levels 5, 10 and 18 give "5-10-18".
                dr("IL_All") = String.Join("-", iLevels)
            End If

            If sLevels IsNot Nothing Then
                For iOB As Integer = 0 To sLevels.Count - 1
                    Dim strColName As String = "SelfNoise_OB" & iOB + 1
                    dr(strColName) = sLevels(iOB)
                Next
                dr("SelfNoise_All") = String.Join("-", sLevels)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Traces a one-line summary of an added row when PrintCalculations is True.
    ''' </summary>
    Private Sub PrintDetailsForOutputRow(dr As dsCalcOutput.SLOutputRow, dFaceArea As Double)
        If PrintCalculations = True Then

            Dim sb As New StringBuilder
            sb.Append("ADDED OUTPUT ROW: nCFM=" & dr("Airflow") & ", FaceArea=" & dFaceArea & ", FaceVel=" & dr("NeckVelocity"))
            sb.Append(", INSERTION LOSS=" & dr("IL_All"))
            sb.Append(", SELF NOISE=" & dr("SelfNoise_All"))
            ProgramTracer.TraceOut(sb.ToString)
        End If
    End Sub

    ''' <summary>
    ''' Face velocity is airflow divided by area, rounded to a whole number; for example, 1000 / 2.5
    ''' = 400. It resets to 0 first, so a non-positive area leaves 0 instead of the previous
    ''' airflow's value.
    ''' </summary>
    Public Sub CalculateFaceVelocity(dFaceArea As Double, nCFM As Integer)

        FaceVelocity = 0

        If dFaceArea <= 0 Then Return

        Dim dNeckVelocity As Double = Math.Round(CDec(nCFM / dFaceArea), 0, MidpointRounding.AwayFromZero)
        FaceVelocity = dNeckVelocity

    End Sub

    ''' <summary>
    ''' Returns the capacities present in the given table in ascending order; values that cannot be
    ''' read as integers become 0. The argument is cast to DataTable, so any other type throws.
    ''' </summary>
    Public Function GetAvailableCapacities(dt) As List(Of Integer)

        Dim lstCapacities As New List(Of Integer)

        Dim strSort = "[Capacity] ASC"

        Dim dtCapacities As DataTable = FilterAndCopyToTable(DirectCast(dt, DataTable), "Capacity", String.Empty, strSort, True)

        For Each drRow As DataRow In dtCapacities.Rows
            lstCapacities.Add(SafeGetInt(drRow("Capacity"), 0))
        Next

        Return lstCapacities

    End Function

    ''' <summary>
    ''' Passes only when every band 1 to 8 is at least the required level; for example, a required
    ''' IL_OB3 of 15 against a result of 14 fails. Without exactly one constraint row, every row
    ''' fails.
    ''' </summary>
    Private Function TestRowForMinIL(dr As dsCalcOutput.SLOutputRow) As Boolean

        Dim bMeetsIL As Boolean

        If MinInsertionLossLevels.Rows.Count <> 1 Then Return False

        bMeetsIL = True

        Dim drConstraint As DataRow = MinInsertionLossLevels.Rows(0)

        For iOB As Integer = 1 To 8

            Dim strColName As String = "IL_OB" & iOB

            Dim dConstraintIL As Double = SafeGetDbl(drConstraint(strColName), 0)

            ' A band missing from the row counts as 0, so it fails any positive requirement.
            Dim dResIL As Double = SafeGetDbl(dr(strColName), 0)

            If dResIL < dConstraintIL Then
                bMeetsIL = False
                Exit For
            End If

        Next

        Return bMeetsIL

    End Function

    ''' <summary>
    ''' Compares the displayed (formatted, unit-converted) static pressure, so MaxStaticPressure
    ''' must be in the same units as the display. Equal values pass, and a limit of zero or less
    ''' fails every row.
    ''' </summary>
    Private Function TestRowForMaxStaticPressure(dr As dsCalcOutput.SLOutputRow) As Boolean

        Dim bPass As Boolean

        If MaxStaticPressure <= 0 Then Return False

        bPass = False

        Dim dConstraintPresss As Decimal = Me.MaxStaticPressure

        Dim dResStaticPress As Decimal = SafeGetDbl(dr("PsDisplay"), 0)

        If dResStaticPress > dConstraintPresss Then
            bPass = False
        Else
            bPass = True
        End If

        Return bPass

    End Function

    ''' <summary>
    ''' Interpolates the insertion loss band levels at the current FaceVelocity, with 0 as the low
    ''' end when the velocity is below the table.
    ''' </summary>
    Public Sub CalculateInsertionLoss(dt As DataTable, dFaceArea As Double, nCFM As Integer)

        InsertionLossLevels = New List(Of Double)

        If dt Is Nothing OrElse dt.Rows.Count <= 0 Then Return
        If dFaceArea <= 0 Then Return

        Dim dCalcFaceVel As Double = FaceVelocity
        Dim strColNameVelocity As String = "Velocity"

        InsertionLossLevels = GetSoundLevelArraySingleInterp_Improved(dCalcFaceVel, dt, strColNameVelocity, 0)

    End Sub

    ''' <summary>
    ''' Interpolates self-noise at the current FaceVelocity and then adds an area correction of 10
    ''' log10(area / 4), rounded. For example, area 8 gives +3, area 4 gives 0 and area 2 gives -3.
    ''' A non-positive airflow gives eight zero bands.
    ''' </summary>
    Public Sub CalculateSelfNoise(dt As DataTable, dFaceArea As Double, nCFM As Integer)

        SelfNoiseLevels = New List(Of Double)

        If dt Is Nothing OrElse dt.Rows.Count <= 0 Then Return
        If dFaceArea <= 0 Then Return

        Dim dNeckVelocity As Double = FaceVelocity
        Dim nMinCFMForTable As Integer = 0

        If nCFM > 0 Then
            'Calculate Lw (self-noise)
            Dim nAttenuation As Integer = Convert.ToInt32(Math.Round(CDec(10 * Math.Log10(dFaceArea / 4)), 0, MidpointRounding.AwayFromZero))

            SelfNoiseLevels = GetSoundLevelArraySingleInterp_Improved(dNeckVelocity, dt, "Velocity", nMinCFMForTable)
            ' The list is changed in place; a Nothing result from the interpolation passes through
            ' unchanged.
            SelfNoiseLevels = AddFixedAttenuationToBandArray(SelfNoiseLevels, nAttenuation)

        Else
            SelfNoiseLevels = Enumerable.Repeat(0.0, 8).ToList

        End If

    End Sub

    ''' <summary>
    ''' Below the smallest table value, returns the first row's bands unchanged; above the largest,
    ''' returns Nothing; otherwise interpolates between the row below and the first row at or above
    ''' the value.
    ''' </summary>
    Public Function GetSoundLevelArraySingleInterp_Original(ByVal iValue As Integer, ByVal dt As DataTable, ByVal strColName As String) As List(Of Double)

        Dim lstLw As New List(Of Double)(8)

        x = iValue

        Dim maxRecord As Integer = 0
        Dim rows() As DataRow = dt.Select("", strColName & " ASC")

        Dim i As Integer
        For i = 0 To UBound(rows)

            ' Rows are in ascending order, so the first row at or above the value is the upper
            ' bracket.
            If rows(i)(strColName) >= iValue Then
                x2 = rows(i)(strColName)
                aq12 = {rows(i)("OB1"), rows(i)("OB2"), rows(i)("OB3"), rows(i)("OB4"), rows(i)("OB5"), rows(i)("OB6"), rows(i)("OB7"), rows(i)("OB8")}
                If rows(i)(strColName) = iValue Then
                    x1 = x2
                    maxRecord = i

                Else
                    If i = 0 Then
                        x1 = rows(i)(strColName)
                        maxRecord = i
                        ReturnMessage = "Returning closest sound data.  " & strColName & " (" & iValue & ") entered is lower than available data."

                        lstLw.Add(rows(maxRecord)("OB1"))
                        lstLw.Add(rows(maxRecord)("OB2"))
                        lstLw.Add(rows(maxRecord)("OB3"))
                        lstLw.Add(rows(maxRecord)("OB4"))
                        lstLw.Add(rows(maxRecord)("OB5"))
                        lstLw.Add(rows(maxRecord)("OB6"))
                        lstLw.Add(rows(maxRecord)("OB7"))
                        lstLw.Add(rows(maxRecord)("OB8"))

                        Return lstLw
                    Else
                        x1 = rows(i - 1)(strColName)
                        maxRecord = i - 1
                    End If
                End If
                ' On an exact match maxRecord equals i, so both bracket arrays come from the same
                ' row.
                aq11 = {rows(maxRecord)("OB1"), rows(maxRecord)("OB2"), rows(maxRecord)("OB3"), rows(maxRecord)("OB4"), rows(maxRecord)("OB5"), rows(maxRecord)("OB6"), rows(maxRecord)("OB7"), rows(maxRecord)("OB8")}
                Exit For
            End If
        Next

        ''add valid records to array.
        If i > UBound(rows) Then
            ReturnMessage = strColName & " (" & iValue & ") entered is higher than available data."

            Return Nothing
        Else
            For iOB As Integer = 0 To aq11.Count - 1
                lstLw.Add(Math.Round(CDec(Interpolate(x, x1, x2, aq11(iOB), aq12(iOB))), 0, MidpointRounding.AwayFromZero))
            Next

            Return lstLw
        End If

    End Function

    ''' <summary>
    ''' Gets a single interpolated sound level array for NECK VELOCITY or AIRFLOW
    ''' </summary>
    ''' <param name="strColName">Column name by which interpolation iValue will be found.</param>
    ''' <remarks></remarks>
    Public Function GetSoundLevelArraySingleInterp_Improved(ByVal iValue As Integer, ByVal dt As DataTable, ByVal strColName As String, iMinValue As Integer) As List(Of Double)

        ' Rows are sorted ascending, and the first row at or above iValue is the upper bracket.
        ' For table velocities 500, 1000 and 1500: a value of 750 uses rows 500 and 1000; a value
        ' of 300 uses iMinValue paired with an array filled with iMinValue as the low end against
        ' row 500; a value of 2000 extrapolates from rows 1000 and 1500. Each band is rounded to a
        ' whole number.
        Dim nOB As Integer = 8
        Dim strColNameSuffix = "OB"

        Dim lstLw As New List(Of Double)(nOB)

        x = iValue

        Dim maxRecord As Integer = 0

        Dim rows() As DataRow = dt.Select("", strColName & " ASC")

        Dim i As Integer
        For i = 0 To UBound(rows)
            If rows(i)(strColName) >= iValue Then

                x2 = rows(i)(strColName)
                aq12 = GenerateArray(rows(i), strColNameSuffix, nOB)

                If rows(i)(strColName) = iValue Then
                    x1 = x2 '''if current row is equal to selected velocity, then use the entire array 
                    maxRecord = i
                Else
                    ' Below the first row, the lower bracket becomes iMinValue for both the
                    ' velocity and every band level.
                    If i = 0 Then
                        x1 = iMinValue  ''Low end of interpolation is the minimum value.
                        aq11 = GenerateArrayWithFixedValues(iMinValue, strColNameSuffix, nOB)
                        ReturnMessage = strColName & " (" & iValue & ") entered is lower than available data. Interpolated between " & iMinValue & " and " & iValue

                        For iOB As Integer = 0 To aq11.Count - 1
                            lstLw.Add(Math.Round(CDec(Interpolate(x, x1, x2, aq11(iOB), aq12(iOB))), 0, MidpointRounding.AwayFromZero))
                        Next

                        Return lstLw
                    Else
                        ''If i > 0
                        x1 = rows(i - 1)(strColName)
                        maxRecord = i - 1
                    End If

                End If
                aq11 = GenerateArray(rows(maxRecord), strColNameSuffix, nOB)
                Exit For
            End If
        Next

        ''add valid records to array.
        If i > UBound(rows) Then

            ' The loop ends with i past the last index only when every row is below iValue.
            ReturnMessage = strColName & " (" & iValue & ") entered is higher than available data."

            ' With two or more rows, the last two rows serve as the bracket; a single row or an
            ' empty table returns Nothing.
            If rows.Length > 1 Then

                i = rows.Length - 1
                x1 = rows(i - 1)(strColName)
                aq11 = GenerateArray(rows(i - 1), strColNameSuffix, nOB)

                x2 = rows(i)(strColName)
                aq12 = GenerateArray(rows(i), strColNameSuffix, nOB)

            Else
                Return Nothing
            End If

        End If

        For iOB As Integer = 0 To aq11.Count - 1
            lstLw.Add(Math.Round(CDec(Interpolate(x, x1, x2, aq11(iOB), aq12(iOB))), 0, MidpointRounding.AwayFromZero))
        Next

        Return lstLw

    End Function

    ''' <summary>
    ''' Reads columns named prefix plus 1 to elmCount, for example OB1 to OB8, into a Double array.
    ''' </summary>
    Private Shared Function GenerateArray(dr As DataRow, columnPrefix As String, elmCount As Integer) As Double()
        Dim strColName As String
        Dim dResArray(elmCount - 1) As Double

        For iOB As Integer = 0 To dResArray.Length - 1
            strColName = columnPrefix & iOB + 1
            dResArray(iOB) = dr(strColName)
        Next

        Return dResArray
    End Function

    ''' <summary>
    ''' Builds an array of elmCount copies of fixedValue, used as the low-end bands below the table
    ''' range.
    ''' </summary>
    Private Shared Function GenerateArrayWithFixedValues(fixedValue As Double, columnPrefix As String, elmCount As Integer) As Double()
        Dim strColName As String
        Dim dResArray(elmCount - 1) As Double

        For iOB As Integer = 0 To dResArray.Length - 1
            strColName = columnPrefix & iOB + 1
            dResArray(iOB) = fixedValue
        Next

        Return dResArray
    End Function

    ''' <summary>
    ''' Adds the same whole-number offset to every band in place and returns the same list; for
    ''' example, 40 and 45 plus 3 become 43 and 48. Nothing or empty lists are returned as given.
    ''' </summary>
    Public Shared Function AddFixedAttenuationToBandArray(ByVal Lw As List(Of Double), attenuation As Integer) As List(Of Double)

        If Lw IsNot Nothing AndAlso Lw.Count > 0 Then

            For iOB As Integer = 0 To Lw.Count - 1

                Lw(iOB) = Lw(iOB) + attenuation

            Next

        End If

        Return Lw

    End Function

End Class
