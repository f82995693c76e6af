Imports SpreadsheetGear
''' <summary>
''' Rates ADPI for up to two characteristic lengths (sides 1 and 2), for cooling and heating, from a
''' parameter table filtered by ADPI type, mode and install description.
''' </summary>
Public Class ADPICalculator
    Public CFM As Integer

    Public ADPIType As String
    Public InstallType As String
    Public CharLength1 As Double
    Public CharLength2 As Double
    Public CeilingHeight As Double
    Public CoolingLoad As Double
    Public HeatingLoad As Double
    Public TableParams As DataTable

    ''' <summary>
    ''' A value of -1 means the ratio or ADPI was not computed, and FormatOutputValues leaves it
    ''' unrounded.
    ''' </summary>
    Public TLRatio1 As Double = -1
    Public TLRatio2 As Double = -1

    Public ADPICool1 As Double = -1
    Public ADPICool2 As Double = -1

    Public ADPIHeat1 As Double = -1
    Public ADPIHeat2 As Double = -1

    ''' <summary>
    ''' Every computed ADPI is raised to at least this value. It is also the result when the
    ''' filtered table is empty or the throw ratio is not positive.
    ''' </summary>
    Public ADPIMinLimit As Double
    Public ReturnMessage As String
    Public LoadColumn As String
    Public TLMinColumn As String
    Public TLMaxColumn As String
    Public TLBestColumn As String
    Public ADPIMaxColumn As String
    Public ADPIMinColumn As String

    Public Initialized As Boolean = False

    ''' <summary>
    ''' Initialized stays False when the table has no rows, either string is empty, or dCharLen1 is
    ''' zero. CalculateADPI then only resets the outputs to -1.
    ''' </summary>
    Public Sub New(ByVal dt As DataTable, ByVal sADPIType As String, ByVal sInstall As String, ByVal inputs As GRDCalculationInputs)
        If dt.Rows.Count > 0 AndAlso sADPIType <> String.Empty AndAlso sInstall <> String.Empty AndAlso inputs.dCharLen1 <> 0 Then
            LoadColumn = "Load"
            TLMinColumn = "TLMin"
            TLMaxColumn = "TLMax"
            TLBestColumn = "TLBest"
            ADPIMaxColumn = "ADPIMax"
            ADPIMinColumn = "ADPIMin"

            ADPIMinLimit = 79.5
            TableParams = dt
            ADPIType = sADPIType
            InstallType = sInstall
            CharLength1 = inputs.dCharLen1
            CharLength2 = inputs.dCharLen2
            CeilingHeight = inputs.dCeilHeight
            CoolingLoad = inputs.dCoolLoad
            HeatingLoad = inputs.dHeatLoad
            Initialized = True
        Else
            Initialized = False
        End If
    End Sub

    ''' <summary>
    ''' Arguments go unescaped inside quoted literals of a DataTable filter, so they must not
    ''' contain a single quote.
    ''' </summary>
    Public Function GetADPIFilter(ByVal ADPIType As String, ByVal Mode As String, ByVal InstallType As String)
        Return String.Format("[ADPIType]='{0}' AND [Mode] ='{1}' AND [InstallDesc]='{2}'", ADPIType, Mode, InstallType)
    End Function

    Public Sub CalculateADPI(ByVal ThrowCalc As GRDThrowCalculator, ByVal nCFM As Integer, ByVal bCalcHeat As Boolean, ByVal bCalcCool As Boolean)

        ' All outputs are reset to -1 first, so values from an earlier call never survive a
        ' skipped side or an uninitialized calculator.
        CFM = nCFM
        TLRatio1 = -1
        TLRatio2 = -1
        ADPICool1 = -1
        ADPICool2 = -1
        ADPIHeat1 = -1
        ADPIHeat2 = -1

        If Initialized Then
            Dim dAdjCharLen1 As Double = 0.0
            Dim dAdjCharLen2 As Double = 0.0
            Dim dMinCeiling As Double = 9.0
            Dim dMaxCeiling As Double = 12.0

            Dim sMode As String
            Dim sFilter As String
            Dim table As DataTable

            ' Side 1 is skipped, and its values stay -1, when its throw or characteristic length
            ' is zero.
            If ThrowCalc.Throw1_50 <> 0 AndAlso CharLength1 <> 0 Then
                'Adjust Char Length for ceiling height if applicable
                If CeilingHeight > dMinCeiling AndAlso CeilingHeight < dMaxCeiling Then
                    ' Only ceilings strictly between 9 and 12 add their excess over 9. For
                    ' example, length 10 with ceiling 10.5 gives 11.5. Heights of 9 or less, or 12
                    ' or more, use the raw length.
                    dAdjCharLen1 = CharLength1 + (CeilingHeight - dMinCeiling)
                Else
                    dAdjCharLen1 = CharLength1
                End If

                'Get TL Ratio
                If dAdjCharLen1 > 0 Then
                    ' Four decimals before the lookup, e.g. throw 15 / length 11.5 = 1.3043. If
                    ' the adjusted length is not positive, the ratio stays -1 and the ADPI falls
                    ' to ADPIMinLimit.
                    TLRatio1 = Decimal.Round(CDec(ThrowCalc.Throw1_50 / dAdjCharLen1), 4, MidpointRounding.AwayFromZero)
                End If

                'Do Cooling
                If bCalcCool Then
                    'Filter data for Cooling Only
                    sMode = "Cooling"
                    sFilter = GetADPIFilter(ADPIType, sMode, InstallType)
                    ' Rows are re-filtered for each mode. An empty result yields ADPIMinLimit
                    ' rather than -1, so -1 only ever means the mode was not requested.
                    table = FilterAndCopyToTable(TableParams, String.Empty, sFilter, String.Empty, False)

                    If table.Rows.Count > 0 AndAlso TLRatio1 > 0 Then

                        ADPICool1 = GetADPIDoubleInterpolation(CoolingLoad, TLRatio1, table, LoadColumn)
                    Else
                        ADPICool1 = ADPIMinLimit
                    End If
                End If

                'Do Heating
                If bCalcHeat Then
                    'Filter data for Heating Only
                    sMode = "Heating"
                    sFilter = GetADPIFilter(ADPIType, sMode, InstallType)
                    table = FilterAndCopyToTable(TableParams, String.Empty, sFilter, String.Empty, False)

                    If table.Rows.Count > 0 AndAlso TLRatio1 > 0 Then
                        ADPIHeat1 = GetADPIDoubleInterpolation(HeatingLoad, TLRatio1, table, LoadColumn)
                    Else
                        ADPIHeat1 = ADPIMinLimit
                    End If
                End If

            End If

            ' Side 2 follows the same steps as side 1, independently of whether side 1 ran.
            If ThrowCalc.Throw2_50 <> 0 AndAlso CharLength2 <> 0 Then
                'Adjust Char Length for ceiling height if applicable
                If CeilingHeight > dMinCeiling AndAlso CeilingHeight < dMaxCeiling Then
                    dAdjCharLen2 = CharLength2 + (CeilingHeight - dMinCeiling)
                Else
                    dAdjCharLen2 = CharLength2
                End If

                'Get TL Ratio
                If dAdjCharLen2 > 0 Then
                    TLRatio2 = Decimal.Round(CDec(ThrowCalc.Throw2_50 / dAdjCharLen2), 4, MidpointRounding.AwayFromZero)
                End If

                'Do Cooling
                If bCalcCool Then
                    'Filter data for Cooling Only
                    sMode = "Cooling"
                    sFilter = GetADPIFilter(ADPIType, sMode, InstallType)
                    table = FilterAndCopyToTable(TableParams, String.Empty, sFilter, String.Empty, False)

                    If table.Rows.Count > 0 AndAlso TLRatio2 > 0 Then
                        ADPICool2 = GetADPIDoubleInterpolation(CoolingLoad, TLRatio2, table, LoadColumn)
                    Else
                        ADPICool2 = ADPIMinLimit
                    End If
                End If

                'Do Heating
                If bCalcHeat Then
                    'Filter data for Heating Only
                    sMode = "Heating"
                    sFilter = GetADPIFilter(ADPIType, sMode, InstallType)
                    table = FilterAndCopyToTable(TableParams, String.Empty, sFilter, String.Empty, False)

                    If table.Rows.Count > 0 AndAlso TLRatio2 > 0 Then
                        ADPIHeat2 = GetADPIDoubleInterpolation(HeatingLoad, TLRatio2, table, LoadColumn)
                    Else
                        ADPIHeat2 = ADPIMinLimit
                    End If
                End If
            End If

            ' Rounding happens once, after both sides, so the 4-decimal ratio is the one used for
            ' interpolation.
            FormatOutputValues()
        End If

    End Sub

    Public Sub FormatOutputValues()

        'Format results
        If TLRatio1 <> -1 Then
            ' Ratios end at two decimals (1.3043 -> 1.30) and ADPI at whole numbers, away from
            ' zero (82.5 -> 83).
            TLRatio1 = Decimal.Round(CDec(TLRatio1), 2, MidpointRounding.AwayFromZero)
        End If
        If TLRatio2 <> -1 Then
            TLRatio2 = Decimal.Round(CDec(TLRatio2), 2, MidpointRounding.AwayFromZero)
        End If
        If ADPICool1 <> -1 Then
            ADPICool1 = Decimal.Round(CDec(ADPICool1), 0, MidpointRounding.AwayFromZero)
        End If
        If ADPICool2 <> -1 Then
            ADPICool2 = Decimal.Round(CDec(ADPICool2), 0, MidpointRounding.AwayFromZero)
        End If
        If ADPIHeat1 <> -1 Then
            ADPIHeat1 = Decimal.Round(CDec(ADPIHeat1), 0, MidpointRounding.AwayFromZero)
        End If
        If ADPIHeat2 <> -1 Then
            ADPIHeat2 = Decimal.Round(CDec(ADPIHeat2), 0, MidpointRounding.AwayFromZero)
        End If

    End Sub


    ''' <summary>
    ''' Brackets dRoomLoad among the rows sorted by load and interpolates each TL and ADPI column to
    ''' that load in a one-row table. It then reads ADPI from the throw ratio across the
    ''' TLMin-TLBest-TLMax envelope. The result is never below ADPIMinLimit.
    ''' </summary>
    Public Function GetADPIDoubleInterpolation(ByVal dRoomLoad As Double, ByVal dThrowLenRatio As Double, ByVal dt As DataTable, ByVal strColName1 As String) As Double

        GetADPIDoubleInterpolation = 0

        Dim LowNearestToValue As Double = 0
        Dim lowIndex1 As Integer = -1
        Dim highIndex1 As Integer = -1

        Dim filterResults As DataRow()
        ' Ascending order makes the first row with load >= dRoomLoad the upper bracket and the row
        ' before it the lower one.
        filterResults = dt.Select(String.Empty, String.Concat(strColName1, " ASC"))
        'Load Interpolation Values based on bracketting values, pass in indexes of values in data table
        Dim row As DataRow
        Dim nextrow As DataRow

        ' For an empty array this is -1, so the loop never runs, no row is chosen and the result
        ' falls to ADPIMinLimit.
        Dim nCount As Integer = UBound(filterResults)


        'First SEE IF PARAMETER MATCHES EXACTLY ANY VALUES FOR HVAC Load - MOST LIKELY CASE
        Dim i As Integer
        ' If every load in the table is below dRoomLoad, no index is set and the result falls to
        ' ADPIMinLimit.
        For i = 0 To nCount
            'Get the row of interest in the table
            'LowNearestToValue is the lower boundary to interpolate from, if available.  If a match is found, this low boundary
            'value is silently incremented to the next one that does not exactly match the value, to save extra interpolation
            'steps that will return the same value as the exact match.  The use of LowNearestToValue eliminates the need to
            'have all points in the table for all possible permuations - it is sufficient to have only the points around each
            'discrete transition that does not follow the interpolated pattern (section change), and all points (rows) in the table
            'must be present. (ie. 13 points under brackets, 7 rows).  This eliminates the requirement for 13 rows for
            'each brake.
            'Finally - and more obscurely, the use of LowNearestToValue and lowIndex1 being > -1 Indicates that at least one
            'match was found amongst the matrix elements.  If > nLst(lowIndex1) has been set, and no exact match is found further
            'up the list, the bracketting values become nLst(lowIndex1), nLst(nCount), so no need to go to parent table for more values

            If filterResults(i).Item(strColName1) >= dRoomLoad Then
                LowNearestToValue = filterResults(i).Item(strColName1)

                'checks for exact match for side 1 at side1 index nLst(i)
                If filterResults(i).Item(strColName1) = dRoomLoad Then

                    'Return row of element to hardcode search next iteration
                    lowIndex1 = i
                    ' An exact load match uses that row alone, with no interpolation.
                    highIndex1 = lowIndex1
                    Exit For
                ElseIf i = 0 Then
                    'No exact match at side1 beginning of array value, 
                    'or exact match found at nLst(i-1) = side1 

                    LowNearestToValue = filterResults(i).Item(strColName1)
                    ' A load below the smallest table load uses the first row as is, without
                    ' extrapolating.
                    lowIndex1 = i
                    highIndex1 = lowIndex1
                    Exit For
                Else 'nLst(i-1).Item(sColName1) < side1 < nLst(i).Item(sColName1)

                    Dim NextHighToValue As Double = filterResults(i - 1).Item(strColName1)
                    LowNearestToValue = filterResults(i).Item(strColName1)
                    ' The load lies strictly between rows i-1 and i, which become the bracket
                    ' pair.
                    lowIndex1 = i - 1
                    highIndex1 = i
                    Exit For

                End If
            End If

        Next
        'end for section

        'This section determines if bracketing values include discrete sections
        'Produce bracketing row for Interpolation by merging bracket 1 and bracket 2 data
        Dim bUseBackupTable As Boolean = False
        Dim sColList() As String = New String() {TLMinColumn, TLMaxColumn, _
                                                 TLBestColumn, ADPIMaxColumn, ADPIMinColumn}

        Dim tableTemp As DataTable = dt.Clone
        Dim rowTemp As DataRow = Nothing

        ' Different indices mean a bracket pair is interpolated, and equal non-negative indices
        ' copy one row. Both at -1 leave tableTemp empty and the result at the floor.
        If lowIndex1 <> highIndex1 Then
            tableTemp.Rows.Add(tableTemp.NewRow)
            rowTemp = tableTemp.Rows.Item(0)

            row = filterResults(lowIndex1)
            nextrow = filterResults(highIndex1)

            'Interpolate for event=bnrak 2, bracket 1 - get both bracket bounding values
            Dim side1Low As Double = CType(row.Item(Me.LoadColumn), Double)
            Dim side1High As Double = CType(nextrow.Item(Me.LoadColumn), Double)

            'Update table for each column to necessary C0 data for interpolation (low values for each which result in high value
            'when  interpolated in this order for  bracket 2- high side1, high side2
            Dim dLowValue As Double
            Dim dHighValue As Double

            For i = 0 To sColList.Length - 1
                Dim sColName As String = sColList(i)
                dLowValue = SafeGetDbl(row.Item(sColName), 0)
                dHighValue = SafeGetDbl(nextrow.Item(sColName), 0)

                ' The load endpoints are swapped together with the column values, so each load
                ' stays paired with its own row's value whichever value is smaller.
                If dLowValue < dHighValue Then
                    rowTemp.Item(sColName) = Interpolate(dRoomLoad, side1Low, side1High, dLowValue, dHighValue)
                Else
                    rowTemp.Item(sColName) = Interpolate(dRoomLoad, side1High, side1Low, dHighValue, dLowValue)
                End If
            Next

            bUseBackupTable = True
        ElseIf lowIndex1 <> -1 Then 'nHardIndex1 = nHardIndex2 'something found
            tableTemp.Rows.Add(filterResults(lowIndex1).ItemArray)
            rowTemp = tableTemp.Rows.Item(0)
            bUseBackupTable = True
        End If

        tableTemp.AcceptChanges()

        'Use bracketing values to interpolate outlet velocity for thow limit.
        If bUseBackupTable Then
            If rowTemp IsNot Nothing Then
                Dim Airflow As Double
                Dim MinThrowLimit As Double
                Dim MaxThrowLimit As Double
                Dim MinThrowAirFlow As Double
                Dim MaxThrowAirFlow As Double
                Dim ThrowAirFlowReq As Double
                Dim MaxThrowVelLmt As Double
                Dim MinThrowVelLmt As Double

                'BestThrowAirFlow is lowest point on break, 
                'Interpolate to get desired outlet velocity, FPM, at desired throw for this amount of airflow
                'Only works when end throw is on vertical segment.  Otherwise too many combos to interpolate
                'between - has to read last segment Max/Min limit.
                ThrowAirFlowReq = dThrowLenRatio

                'Strip values from single row table
                MinThrowLimit = SafeGetDbl(rowTemp.Item(TLMinColumn), 0.0)
                MaxThrowLimit = SafeGetDbl(rowTemp.Item(TLMaxColumn), 0.0)
                MinThrowAirFlow = SafeGetDbl(rowTemp.Item(TLBestColumn), 0.0)
                MaxThrowVelLmt = SafeGetDbl(rowTemp.Item(ADPIMaxColumn), 0.0)
                MinThrowVelLmt = SafeGetDbl(rowTemp.Item(ADPIMinColumn), 0.0)

                'Interpolate
                If MinThrowAirFlow > 0.0 AndAlso MinThrowAirFlow > MinThrowLimit AndAlso MinThrowAirFlow < MaxThrowLimit Then
                    Try
                        'Do Interpolation for Throw Distance for envelope
                        'Interpolate on either the low side or high side, depending on value
                        If ThrowAirFlowReq <= MinThrowAirFlow Then
                            GetADPIDoubleInterpolation = Interpolate(ThrowAirFlowReq, MinThrowLimit, MinThrowAirFlow, MinThrowVelLmt, MaxThrowVelLmt)
                        Else
                            GetADPIDoubleInterpolation = Interpolate(ThrowAirFlowReq, MinThrowAirFlow, MaxThrowLimit, MaxThrowVelLmt, MinThrowVelLmt)
                        End If

                        ' Infinite or zero results, and any exception, fall back to the ADPIMin
                        ' value of the row.
                        If Not HasValue(GetADPIDoubleInterpolation) OrElse GetADPIDoubleInterpolation = 0.0 Then
                            GetADPIDoubleInterpolation = MinThrowVelLmt
                        End If

                    Catch ex As Exception
                        GetADPIDoubleInterpolation = MinThrowVelLmt
                    End Try
                ElseIf MinThrowVelLmt > 0 AndAlso MinThrowLimit > 0.0 AndAlso MinThrowAirFlow > 0.0 AndAlso MaxThrowLimit > 0.0 Then
                    'Throw is at the best point on the table, so see which side of the best point it is on
                    If Decimal.Round(CDec(ThrowAirFlowReq), 2, MidpointRounding.AwayFromZero) = Decimal.Round(CDec(MinThrowAirFlow), 2, MidpointRounding.AwayFromZero) Then
                        'Throw is equal to the best point
                        GetADPIDoubleInterpolation = MaxThrowVelLmt
                    Else
                        'Throw is not at the best point, so use the low-side value
                        GetADPIDoubleInterpolation = MinThrowVelLmt
                    End If
                Else
                    'No interpolation possible
                    GetADPIDoubleInterpolation = Me.ADPIMinLimit
                End If

            End If
        End If

        ' The floor is applied last, so row values below 79.5 are raised too, e.g. 76 becomes
        ' 79.5.
        If GetADPIDoubleInterpolation < ADPIMinLimit Then
            GetADPIDoubleInterpolation = Me.ADPIMinLimit
        End If
    End Function

    Public Shared Function HasValue(ByVal dVal As Double) As Boolean
        If Not IsNumeric(dVal) OrElse Double.IsInfinity(dVal) Then
            HasValue = False
            Exit Function
        End If
        HasValue = True
    End Function

End Class
