' Looks up and interpolates values from data tables, such as six-band sound arrays (OB2 to OB7),
' minimum static pressure, sound criteria and CFM ranges, and also provides shared electrical and
' air-side formulas and assembly pressure calculations driven by a TUPerformanceViewModel. Each
' lookup method sorts the table rows, brackets the input value, and stores the bracket in the x,
' y, x1, x2, y1 and y2 fields and the bracketing rows' values in the aq lists. Every lookup call
' overwrites these fields, which GetSummary then reads back. ReturnMessage reports when an input
' fell outside the table and clamped or missing data was used. ModelType must be set before
' calling CalculateAssyMinDPV, which writes the casing dimension fields as a side effect.
Imports System.Runtime.CompilerServices
Imports System.Drawing
Imports SpreadsheetGear


Public Class TUCalculator

#Region "Class variables"

    Public FloModelCode As String
    Public ModelType As String

    ''' <summary>
    ''' Source of the dataset, model codes, sizes and airflows used by CalculateAssyMinDPV and its
    ''' row lookup; it is set once by the constructor.
    ''' </summary>
    Public vm As TUPerformanceViewModel

    ''' <summary>
    ''' These are outputs, not inputs. ClearOutputs zeroes them, and CalculateAssyMinDPV fills them
    ''' from the matching TUDimensions row.
    ''' </summary>
    Public CasingHeight As Double
    Public CasingWidth As Double
    Public CasingLength As Double

    Public DischDuctHeight As Double
    Public DischDuctWidth As Double
    Public Weight As Integer

    ''' <summary>
    ''' Set by the lookup methods when the input lies outside the table. Only
    ''' GetSoundCriteriaSingleInterp resets it at the start, so the other lookups can leave an
    ''' earlier message in place after a successful call.
    ''' </summary>
    Private _ReturnMessage As String
    Public Property ReturnMessage() As String
        Get
            Return _ReturnMessage
        End Get
        Set(value As String)
            _ReturnMessage = value
        End Set
    End Property

    ''' <summary>
    ''' Interpolation bracket from the most recent lookup: x and y are the requested values, x1 and
    ''' x2 bound x, and y1 and y2 bound y (or hold the two MinDPS values in GetMinDPS_SingleInterp).
    ''' </summary>
    Protected x As Double
    Protected y As Double
    Protected x1 As Double
    Protected y1 As Double
    Protected x2 As Double
    Protected y2 As Double

    ''' <summary>
    ''' Corner value lists for the last lookup. The first digit picks the x bound and the second the
    ''' y bound in the double lookup; the single lookups use aq11 for the lower row and aq12 for the
    ''' upper row.
    ''' </summary>
    Protected aq11 As ArrayList
    Protected aq12 As ArrayList
    Protected aq21 As ArrayList
    Protected aq22 As ArrayList
#End Region

    Public LoggingEnabled As Boolean = True

    Public Sub New(vm1 As TUPerformanceViewModel)
        vm = vm1
    End Sub


    ''' <summary>
    ''' Dumps the bracket and corner lists left by the last lookup, so it is only meaningful after
    ''' one of the interpolation methods has run on this instance.
    ''' </summary>
    Public Function GetSummary() As String

        Dim result As String = "Summary***** " + vbCrLf
        result = result + "x:   " + CStr(x) + vbCrLf
        result = result + "y:   " + CStr(y) + vbCrLf
        result = result + "x1:  " + CStr(x1) + vbCrLf
        result = result + "y1:  " + CStr(y1) + vbCrLf
        result = result + "x2:  " + CStr(x2) + vbCrLf
        result = result + "y2:  " + CStr(y2) + vbCrLf
        result = result + "Q11: " + Calculators.ArrayToString(aq11) + vbCrLf
        result = result + "Q12: " + Calculators.ArrayToString(aq12) + vbCrLf
        result = result + "Q21: " + Calculators.ArrayToString(aq21) + vbCrLf
        result = result + "Q22: " + Calculators.ArrayToString(aq22) + vbCrLf
        result = result + "Return Message: " + ReturnMessage + vbCrLf
        Return result
    End Function

    ''' <summary>
    ''' Returns the six band values at iValue by interpolating between the two rows whose strColName
    ''' brackets it. Below the smallest row, it returns that row's raw values with a message. Above
    ''' the largest row, or on an empty table, it returns Nothing.
    ''' </summary>
    Public Function GetLwArrayTUSingleInterp(iValue As Integer, dt As DataTable, strColName As String) As ArrayList
        Dim arrReturn As New ArrayList(6)

        ' Stored in the shared field so that Calculators.Interpolate and GetSummary see the
        ' requested value.
        x = iValue

        Dim arrSelectedRows() As DataRow
        Dim arrSortedBy As String = strColName + " ASC"

        ' An empty filter selects every row, and the sort puts strColName in ascending order so
        ' that the first row at or above iValue is the upper bound.
        arrSelectedRows = dt.Select("", arrSortedBy)

        Dim i, j As Integer

        ' Step 1: Find the first LW value that is higher than or equal to iValue
        For i = 0 To UBound(arrSelectedRows)
            ' Example: with rows 200, 400 and 600 and iValue 500, the loop stops at i = 2, giving
            ' x2 = 600 and x1 = 400, with j = 1 as the lower row.
            If arrSelectedRows(i)(strColName) >= iValue Then
                'x and x1 will form the lower bound and y and y1 will form upper bound for X coordinate
                x2 = arrSelectedRows(i)(strColName)

                aq12 = New ArrayList(New Object() {arrSelectedRows(i)("OB2"), arrSelectedRows(i)("OB3"), arrSelectedRows(i)("OB4"), arrSelectedRows(i)("OB5"), arrSelectedRows(i)("OB6"), arrSelectedRows(i)("OB7")})

                ' On an exact match both bounds point at the same row, so aq11 and aq12 hold
                ' identical values.
                If arrSelectedRows(i)(strColName) = iValue Then
                    x1 = x2
                    j = i
                Else
                    ' No row lies below iValue, so the method cannot interpolate and returns the
                    ' first row unchanged.
                    If i = 0 Then
                        x1 = arrSelectedRows(i)(strColName)
                        j = i
                        ReturnMessage = "Returning closest sound data.  " + strColName + " (" + CStr(iValue) + ") entered is lower than available data."
                        arrReturn.Add(arrSelectedRows(j)("OB2"))
                        arrReturn.Add(arrSelectedRows(j)("OB3"))
                        arrReturn.Add(arrSelectedRows(j)("OB4"))
                        arrReturn.Add(arrSelectedRows(j)("OB5"))
                        arrReturn.Add(arrSelectedRows(j)("OB6"))
                        arrReturn.Add(arrSelectedRows(j)("OB7"))
                        Return arrReturn
                    End If

                    x1 = arrSelectedRows(i - 1)(strColName)
                    j = i - 1
                End If

                ' j is the lower bracket row: the matched row on an exact hit, or the previous one
                ' otherwise.
                aq11 = New ArrayList(New Object() {arrSelectedRows(j)("OB2"), arrSelectedRows(j)("OB3"), arrSelectedRows(j)("OB4"), arrSelectedRows(j)("OB5"), arrSelectedRows(j)("OB6"), arrSelectedRows(j)("OB7")})
                Exit For
            End If
        Next i

        ' A VB For loop that runs to completion leaves i at UBound + 1, so this test detects that
        ' no row reached iValue. An empty table also lands here, because UBound is -1.
        If i > UBound(arrSelectedRows) Then
            ReturnMessage = strColName + " (" + CStr(iValue) + ") entered is higher than available data."
            Return Nothing
        End If

        ' Each band is rounded to a whole number with halves away from zero, so 42.5 becomes 43.
        For j = 0 To aq11.Count - 1
            arrReturn.Add(decimal.Round(Calculators.Interpolate(x, x1, x2, CDbl(aq11(j)), CDbl(aq12(j))), 0, MidpointRounding.AwayFromZero))
        Next j
        Return arrReturn
    End Function

    ''' <summary>
    ''' Performs a two-way lookup. It brackets iValue1 on strColName1 and dblValue2 on strColName2,
    ''' collects the four corner rows' six band values, and passes them to
    ''' Calculators.BiLinearInterpolate. An input below the data returns raw row values with a
    ''' message, and an input above it returns Nothing.
    ''' </summary>
    Public Function GetLwArrayTUDblInterp(iValue1 As Integer, dblValue2 As Double, dt As DataTable, strColName1 As String, strColName2 As String, xTolerance As Double) As ArrayList
        Dim arrReturn As New ArrayList(6)

        Dim j As Integer = -1

        ' These are fresh lists because the steps below append to them; an earlier call's contents
        ' would otherwise be mixed in.
        aq11 = New ArrayList(6)
        aq12 = New ArrayList(6)
        aq21 = New ArrayList(6)
        aq22 = New ArrayList(6)

        x = iValue1
        y = dblValue2

        Dim arrSelectedRows() As DataRow
        ' Rows are grouped by strColName2 first, so the step-1 scan walks the strColName2 groups
        ' in order, and x1 comes from the preceding row in that ordering.
        Dim arrSortedBy As String = strColName2 + " ASC, " + strColName1 + " ASC"

        arrSelectedRows = dt.Select("", arrSortedBy)

        Dim i As Integer

        ' Step 1: Find the first LW value that is higher than or equal to iValue1
        For i = 0 To UBound(arrSelectedRows)
            ' Only x1 and x2 are chosen here. The corner values are read later from the rows that
            ' carry exactly these strColName1 values.
            If arrSelectedRows(i)(strColName1) >= iValue1 Then
                'x and x1 will form the lower bound and y and y1 will form upper bound for X coordinate
                x2 = arrSelectedRows(i)(strColName1)

                If arrSelectedRows(i)(strColName1) = iValue1 Then
                    x1 = x2
                    Exit For
                Else
                    ' Value is in between - do interpolation
                    If i = 0 Then
                        x1 = arrSelectedRows(i)(strColName1)
                        ReturnMessage = "Returning closest sound data.  " + strColName1 + "  entered(" + CStr(iValue1) + ") is lower than available data."
                        j = i

                        arrReturn.Add(arrSelectedRows(j)("OB2"))
                        arrReturn.Add(arrSelectedRows(j)("OB3"))
                        arrReturn.Add(arrSelectedRows(j)("OB4"))
                        arrReturn.Add(arrSelectedRows(j)("OB5"))
                        arrReturn.Add(arrSelectedRows(j)("OB6"))
                        arrReturn.Add(arrSelectedRows(j)("OB7"))
                        Return arrReturn
                    End If

                    x1 = arrSelectedRows(i - 1)(strColName1)
                    Exit For
                End If
            End If
        Next i

        ' Make it more forgiving by matching within the given tolerance (percent of the given value)
        If i > UBound(arrSelectedRows) AndAlso xTolerance > 0 Then
            ' This pass runs only when no row reached iValue1. It accepts the first row within
            ' xTolerance percent of iValue1. Example: with iValue1 1000 and xTolerance 5, a row at
            ' 960 matches because 40 / 1000 * 100 = 4, and the previous row becomes x1.
            For i = 0 To UBound(arrSelectedRows)
                If Math.Abs(iValue1 - arrSelectedRows(i)(strColName1)) / iValue1 * 100 <= xTolerance Then
                    'x and x1 will form the lower bound and y and y1 will form upper bound for X coordinate
                    x2 = arrSelectedRows(i)(strColName1)

                    If arrSelectedRows(i)(strColName1) = iValue1 Then
                        x1 = x2
                        Exit For
                    Else
                        ' Value is in between - do interpolation
                        If i = 0 Then
                            x1 = arrSelectedRows(i)(strColName1)
                            ReturnMessage = "Returning closest sound data.  " + strColName1 + "  entered(" + CStr(iValue1) + ") is lower than available data."
                            j = i

                            arrReturn.Add(arrSelectedRows(j)("OB2"))
                            arrReturn.Add(arrSelectedRows(j)("OB3"))
                            arrReturn.Add(arrSelectedRows(j)("OB4"))
                            arrReturn.Add(arrSelectedRows(j)("OB5"))
                            arrReturn.Add(arrSelectedRows(j)("OB6"))
                            arrReturn.Add(arrSelectedRows(j)("OB7"))
                            Return arrReturn
                        End If

                        x1 = arrSelectedRows(i - 1)(strColName1)
                        Exit For
                    End If
                End If
            Next i
        End If

        ' Both scans found nothing, or the tolerance pass was skipped, so there is no upper bound
        ' for iValue1.
        If i > UBound(arrSelectedRows) Then
            ReturnMessage = strColName1 + " (" + CStr(iValue1) + ") entered is higher than available data."
            Return Nothing
        End If

        ' Step 2: Get the rows for x2 from aq array
        arrSelectedRows = dt.Select(strColName1 + "=" + CStr(x2), strColName2 + " ASC")

        ' Step 3: Find the first low value from aq22 for the first Y column 
        ' value that is higher than or equal to dblValue2
        For i = 0 To UBound(arrSelectedRows)
            ' These rows all have strColName1 = x2. The first one at or above dblValue2 gives y2
            ' and the (x2, y2) corner aq22, and the row before it gives y1 and aq21.
            If arrSelectedRows(i)(strColName2) >= dblValue2 Then
                'x and x2 will form the upper bound and y and y1 will form upper bound for Y coordinate
                y2 = arrSelectedRows(i)(strColName2)

                'Keep the aq22 values
                aq22.Add(arrSelectedRows(i)("OB2"))
                aq22.Add(arrSelectedRows(i)("OB3"))
                aq22.Add(arrSelectedRows(i)("OB4"))
                aq22.Add(arrSelectedRows(i)("OB5"))
                aq22.Add(arrSelectedRows(i)("OB6"))
                aq22.Add(arrSelectedRows(i)("OB7"))

                ' On an exact match aq21 and aq22 become the same list object, so a change to one
                ' shows in the other.
                If y2 = dblValue2 Then
                    aq21 = aq22
                    y1 = y2
                    Exit For
                Else
                    ' dblValue2 is below every row for x2. The method returns the aq21 field list
                    ' itself, holding that first row's raw values.
                    If i = 0 Then
                        aq21.Add(arrSelectedRows(i)("OB2"))
                        aq21.Add(arrSelectedRows(i)("OB3"))
                        aq21.Add(arrSelectedRows(i)("OB4"))
                        aq21.Add(arrSelectedRows(i)("OB5"))
                        aq21.Add(arrSelectedRows(i)("OB6"))
                        aq21.Add(arrSelectedRows(i)("OB7"))
                        y1 = arrSelectedRows(i)(strColName2)
                        ReturnMessage = "Returning closest sound data.  " + strColName2 + "  (" + CStr(dblValue2) + ") is lower than available data."
                        Return aq21
                    End If
                    ' The previous row is the largest strColName2 value below dblValue2 within the
                    ' x2 group.
                    aq21.Add(arrSelectedRows(i - 1)("OB2"))
                    aq21.Add(arrSelectedRows(i - 1)("OB3"))
                    aq21.Add(arrSelectedRows(i - 1)("OB4"))
                    aq21.Add(arrSelectedRows(i - 1)("OB5"))
                    aq21.Add(arrSelectedRows(i - 1)("OB6"))
                    aq21.Add(arrSelectedRows(i - 1)("OB7"))
                    y1 = arrSelectedRows(i - 1)(strColName2)
                    Exit For
                End If
            End If
        Next i

        ' No strColName2 value for x2 reaches dblValue2.
        If i > UBound(arrSelectedRows) Then
            ReturnMessage = strColName2 + " (" + CStr(dblValue2) + ") entered is higher than available data."
            Return Nothing
        End If

        ' Step 4: Get the rows for x1 from aq array
        arrSelectedRows = dt.Select(strColName1 + "=" + CStr(x1), strColName2 + " ASC")

        'Step 5: Find the first low value from aq21 for the first Y column 
        ' value that is higher than or equal to dblValue2
        For i = 0 To UBound(arrSelectedRows)
            ' These are the x1 rows, and they fill aq12 for (x1, y2) and aq11 for (x1, y1). y1 and
            ' y2 are not re-read here, so the bilinear step expects the x1 rows to have the same
            ' strColName2 steps as the x2 rows.
            If arrSelectedRows(i)(strColName2) >= dblValue2 Then
                aq12.Add(arrSelectedRows(i)("OB2"))
                aq12.Add(arrSelectedRows(i)("OB3"))
                aq12.Add(arrSelectedRows(i)("OB4"))
                aq12.Add(arrSelectedRows(i)("OB5"))
                aq12.Add(arrSelectedRows(i)("OB6"))
                aq12.Add(arrSelectedRows(i)("OB7"))

                ' This tests y2 from step 3. When the x2 rows matched dblValue2 exactly, aq11 and
                ' aq12 share one list.
                If y2 = dblValue2 Then
                    aq11 = aq12
                    Exit For
                Else
                    If i = 0 Then
                        aq11.Add(arrSelectedRows(i)("OB2"))
                        aq11.Add(arrSelectedRows(i)("OB3"))
                        aq11.Add(arrSelectedRows(i)("OB4"))
                        aq11.Add(arrSelectedRows(i)("OB5"))
                        aq11.Add(arrSelectedRows(i)("OB6"))
                        aq11.Add(arrSelectedRows(i)("OB7"))
                        ReturnMessage = "Returning closest sound data.  " + strColName2 + "  entered(" + CStr(dblValue2) + ") is lower than available data."
                        Return aq11
                    End If
                    ' The lower strColName2 neighbour in the x1 group supplies aq11.
                    aq11.Add(arrSelectedRows(i - 1)("OB2"))
                    aq11.Add(arrSelectedRows(i - 1)("OB3"))
                    aq11.Add(arrSelectedRows(i - 1)("OB4"))
                    aq11.Add(arrSelectedRows(i - 1)("OB5"))
                    aq11.Add(arrSelectedRows(i - 1)("OB6"))
                    aq11.Add(arrSelectedRows(i - 1)("OB7"))
                    Exit For
                End If
            End If
        Next i

        ' No strColName2 value for x1 reaches dblValue2.
        If i > UBound(arrSelectedRows) Then
            ReturnMessage = strColName2 + " (" + CStr(dblValue2) + ") entered is higher than available data."
            Return Nothing
        End If

        'Step 6: Do bilinear interpolation
        For i = 0 To 5
            ' Exactly six bands are combined, matching OB2 to OB7 in each corner list, and each
            ' result is rounded to a whole number with halves away from zero.
            arrReturn.Add(decimal.Round(Calculators.BiLinearInterpolate(x, y, x1, y1, x2, y2, CDbl(aq11(i)), CDbl(aq12(i)), CDbl(aq21(i)), CDbl(aq22(i))), 0, MidpointRounding.AwayFromZero))
        Next i
        Return arrReturn
    End Function

    ''' <summary>
    ''' Returns MinDPS for a CFM by bracketing on the MaxCFM column. Below the first row it returns
    ''' that row's MinDPS. Above the last row it returns the last row's MinDPS. An empty table
    ''' returns 0.
    ''' </summary>
    Public Function GetMinDPS_SingleInterp(LookupCFM As Integer, ByVal dt As DataTable) As Double
        Dim arrSelectedRows() As DataRow
        Dim strColName As String = "MaxCFM"
        Dim strSortedBy As String = strColName + " ASC"
        Dim strMinDPS As String = "MinDPS"

        Dim dblMinDPS As Double = 0
        Dim lookupValue As Double = LookupCFM

        x = lookupValue
        ' All rows are taken in ascending MaxCFM order, and both MaxCFM and MinDPS are read from
        ' the same rows.
        arrSelectedRows = dt.Select("", strSortedBy)

        Dim i, j As Integer

        For i = 0 To UBound(arrSelectedRows)
            If arrSelectedRows(i)(strColName) >= lookupValue Then
                x2 = arrSelectedRows(i)(strColName)
                y2 = arrSelectedRows(i)(strMinDPS)

                If arrSelectedRows(i)(strColName) = lookupValue Then
                    x1 = x2
                    j = i
                Else
                    ' The lookup is below the smallest MaxCFM, so the method clamps to the first
                    ' row instead of extrapolating.
                    If i = 0 Then
                        x1 = arrSelectedRows(i)(strColName)
                        dblMinDPS = arrSelectedRows(i)(strMinDPS)
                        Return dblMinDPS
                    Else
                        x1 = arrSelectedRows(i - 1)(strColName)
                        j = i - 1
                    End If
                End If
                y1 = arrSelectedRows(j)(strMinDPS)

                Exit For
            End If
        Next i

        ' The lookup exceeded every MaxCFM. The method clamps to the last row, or returns the
        ' initial 0 when there are no rows.
        If i > UBound(arrSelectedRows) Then
            If arrSelectedRows.Length > 0 Then
                dblMinDPS = arrSelectedRows(arrSelectedRows.Length - 1)(strMinDPS)
            End If
            Return dblMinDPS
        Else
            ' Interpolation is skipped when both bounds carry the same MinDPS, which includes an
            ' exact MaxCFM match where j = i. Otherwise the result is rounded to two decimals.
            ' Example: MaxCFM 400 and 800 with MinDPS 0.10 and 0.20 and a lookup of 600 gives the
            ' bracket x1 = 400, x2 = 800, y1 = 0.10, y2 = 0.20.
            If y1 <> y2 Then
                dblMinDPS = Convert.ToDouble(decimal.Round(Calculators.Interpolate(x, x1, x2, y1, y2), 2, MidpointRounding.AwayFromZero))
            Else
                dblMinDPS = y1
            End If

            Return dblMinDPS
        End If
    End Function

    ''' <summary>
    ''' Returns a three-item list: the criteria value, strColName, and a flag of "=", "&lt;" or
    ''' "&gt;" that tells whether the value was matched or interpolated, or clamped from below or
    ''' above.
    ''' </summary>
    Public Function GetSoundCriteriaSingleInterp(iValue As Double, dt As DataTable, strColName As String) As ArrayList
        ' ReturnMessage serves as the state flag for this method. An empty value after the scan
        ' means iValue was bracketed and still needs interpolation.
        ReturnMessage = ""

        Dim arrReturn As New ArrayList(2)

        x = iValue

        Dim arrSelectedRows() As DataRow
        Dim arrSortedBy As String = strColName + " ASC"

        ' A filter of a single space selects every row, as the empty filter does in the other
        ' lookups.
        arrSelectedRows = dt.Select(" ", arrSortedBy)

        Dim i, j As Integer

        'This to find the lower and upper bound for the x-coordinate and get the corresponding arrays
        For i = 0 To UBound(arrSelectedRows)
            'If lower is < vAirFlow, set lower1 = previous, lower2 = current
            'Otherwise keep checking till lower1 >= vAirflow
            If arrSelectedRows(i)(strColName) >= iValue Then
                'x and x1 will form the lower bound and y and y1 will form upper bound for X coordinate
                x2 = arrSelectedRows(i)(strColName)

                ' aq12 holds the upper row's CriteriaValue, which is also the value returned for
                ' an exact or below-range hit.
                aq12 = New ArrayList(New Object() {arrSelectedRows(i)("CriteriaValue")})
                If arrSelectedRows(i)(strColName) = iValue Then
                    x1 = x2
                    j = i
                    ReturnMessage = "="
                Else
                    ' Below the first row the flag is "<" and the first row's CriteriaValue is
                    ' returned without interpolation.
                    If i = 0 Then
                        x1 = arrSelectedRows(i)(strColName)
                        j = i
                        ReturnMessage = "<"
                        aq12 = New ArrayList(New Object() {arrSelectedRows(i)("CriteriaValue")})
                        Exit For
                    Else
                        x1 = arrSelectedRows(i - 1)(strColName)
                        j = i - 1
                    End If
                End If
                aq11 = New ArrayList(New Object() {arrSelectedRows(j)("CriteriaValue")})
                Exit For
            End If
        Next i
        ' Above the last row, i - 1 is the last index, so the last row's CriteriaValue is returned
        ' with the flag ">".
        If i > UBound(arrSelectedRows) Then
            ReturnMessage = ">"
            aq12 = New ArrayList(New Object() {arrSelectedRows(i - 1)("CriteriaValue")})
        End If

        'Step 2: Do linear interpolation to get the final value
        If ReturnMessage = "" Then
            ' The interpolated value is rounded to a whole number, and the flag is set to "="
            ' because the value is exact for iValue. Example: rows 30 and 40 with iValue 35 reach
            ' this line, while iValue 25 returns the first row with "<".
            arrReturn.Add(decimal.Round(Calculators.Interpolate(x, x1, x2, CDbl(aq11(0)), CDbl(aq12(0))), 0, MidpointRounding.AwayFromZero))
            ReturnMessage = "="
        Else
            ' Clamped and exact results return the raw CriteriaValue object, whereas interpolated
            ' results are Decimal.
            arrReturn.Add(aq12(0))
        End If
        arrReturn.Add(strColName)
        arrReturn.Add(ReturnMessage)

        Return arrReturn
    End Function

    ''' <summary>
    ''' Interpolates MinCFM and MaxCFM at dblValue from the rows bracketing it on strColName. Unlike
    ''' the sound lookups, any value outside the table on either side returns Nothing with a
    ''' message.
    ''' </summary>
    Public Function GetCFMsSingleInterp(dblValue As Double, dt As DataTable, strColName As String) As ArrayList
        Dim arrReturn As New ArrayList(2)

        x = dblValue

        Dim arrSelectedRows() As DataRow
        Dim arrSortedBy As String = strColName + " ASC"

        arrSelectedRows = dt.Select("", arrSortedBy)

        Dim i As Integer
        Dim j As Integer

        ' Step 1: Find the first value that is higher than or equal to dblValue
        For i = 0 To UBound(arrSelectedRows)
            If arrSelectedRows(i)(strColName) >= dblValue Then
                'x and x1 will form the lower bound and y and y1 will form upper bound for X coordinate
                x2 = arrSelectedRows(i)(strColName)

                aq12 = New ArrayList(New Object() {arrSelectedRows(i)("MinCFM"), arrSelectedRows(i)("MaxCFM")})

                If arrSelectedRows(i)(strColName) = dblValue Then
                    x1 = x2
                    j = i
                Else
                    ' A value below the first row is rejected, not clamped.
                    If i = 0 Then
                        x1 = arrSelectedRows(i)(strColName)
                        j = i
                        ReturnMessage = strColName + " (" + CStr(dblValue) + ") entered is lower than available data."
                        Return Nothing
                    Else
                        x1 = arrSelectedRows(i - 1)(strColName)
                        j = i - 1
                    End If
                End If

                aq11 = New ArrayList(New Object() {arrSelectedRows(j)("MinCFM"), arrSelectedRows(j)("MaxCFM")})
                Exit For
            End If
        Next i

        If i > UBound(arrSelectedRows) Then
            ReturnMessage = strColName + " (" + CStr(dblValue) + ") entered is higher than available data."
            Return Nothing
        End If

        'Step 2: Do linear interpolation to get the final values
        arrReturn.Add(decimal.Round(Calculators.Interpolate(x, x1, x2, CDbl(aq11(0)), CDbl(aq12(0))), 0, MidpointRounding.AwayFromZero))
        ' The first item is MinCFM and the second is MaxCFM, each rounded to a whole number with
        ' halves away from zero.
        arrReturn.Add(decimal.Round(Calculators.Interpolate(x, x1, x2, CDbl(aq11(1)), CDbl(aq12(1))), 0, MidpointRounding.AwayFromZero))
        Return arrReturn
    End Function

    ''' <summary>
    ''' Returns electric heater amps as kW * 1000 / (volts * sqrt(phases)). The result is 0 unless
    ''' the volt/phase text parses into exactly two parts with phase 1 or 3.
    ''' </summary>
    Public Shared Function Calculate_ElecCoil_Amps(strSelectedVoltPhase As String, dcECapacityKW As Decimal) As Double
        Dim dblRet As Double = 0
        ' Example: "460 v/3Ø" loses the Ø and the spaces, and "v/" becomes "/", giving "460/3",
        ' which splits into "460" and "3".
        Dim vp() As String = Globals.SafeGet(strSelectedVoltPhase, "").Replace("Ø", "").Replace(" ", "").Replace("v/", "/").Split("/"c)
        Dim dVolts As Double = 0

        If vp.Length = 2 Then
            If vp(1) = "1" OrElse vp(1) = "3" Then
                Dim iPhases As Integer = Convert.ToInt32(vp(1))
                Dim iVoltage As Integer = Convert.ToInt32(vp(0))
                ' Example: 460 V at 3 phase gives 460 * 1.732 = 796.74 effective volts, so 10 kW
                ' draws 10000 / 796.74 = 12.55 A. Single phase uses the voltage as is.
                dVolts = iVoltage * Math.Sqrt(iPhases)
            End If
        End If

        ' Unrecognized phases leave dVolts at 0, which also avoids dividing by zero.
        If dVolts > 0 Then
            dblRet = Convert.ToDouble((dcECapacityKW * 1000)) / dVolts
        End If

        Return Math.Round(dblRet, 2)
    End Function

    ''' <summary>
    ''' Computes air density from elevation and entering air temperature by the ideal gas law. A
    ''' quadratic in elevation gives pressure in psi, times 144 converts it to per square foot,
    ''' divided by 53.35 times the absolute temperature (°F + 460). Example: elevation 0 and 70 °F
    ''' gives 2115.98 / 28275.5 = 0.075.
    ''' </summary>
    Public Shared Function Calculate_DENSAD(iELEV As Integer, dcCEAT As Decimal) As Double
        Return Math.Round(144 * (14.69429 - (0.000527292 * iELEV) + (0.000000006838516 * (iELEV ^ 2))) / (53.35 * Convert.ToDouble((460 + dcCEAT))), 3)
    End Function

    ''' <summary>
    ''' Computes heating capacity in MBH as CFM * density * 0.24 * 60 * (leaving - entering
    ''' temperature) / 1000. Example: 500 CFM at density 0.075 heated from 55 to 95 gives 500 *
    ''' 0.075 * 14.4 * 40 / 1000 = 21.6.
    ''' </summary>
    Public Shared Function CalculateCapacityFromLAT(dblRHCFM As Double, dblDENSAD As Double, dcCLAT As Decimal, dcCEAT As Decimal) As Double
        Return Math.Round((dblRHCFM * (dblDENSAD * 0.24 * 60) * Convert.ToDouble((dcCLAT - dcCEAT))) / 1000, 3)
    End Function

    ''' <summary>
    ''' This is the inverse of CalculateCapacityFromLAT. Example: 21.6 MBH at 500 CFM and density
    ''' 0.075 gives 21600 / 540 + 55 = 95.0.
    ''' </summary>
    Public Shared Function CalculateLAT_FromCapacity(dblQMBHEC As Double, dblRHCFM As Double, dblDENSAD As Double, dcCEAT As Decimal) As Double
        Dim dcCLAT As Decimal = 0
        ' Zero airflow returns 0, not the entering temperature, because dcCLAT keeps its initial
        ' value.
        If dblRHCFM <> 0 Then
            dcCLAT = (dblQMBHEC * 1000) / (dblRHCFM * dblDENSAD * 0.24 * 60) + Convert.ToDouble(dcCEAT)
        End If
        Return Convert.ToDouble(Math.Round(dcCLAT, 1))
    End Function

    ''' <summary>
    ''' Uses the same air-side relation as CalculateLAT_FromCapacity, with the space heating load in
    ''' place of the capacity and dcSSPW added as the base temperature. The result is rounded to one
    ''' decimal.
    ''' </summary>
    Public Shared Function CalculateLAT_FromSpaceHeatingLoad(dcSpaceHeatingLoad As Decimal, dblRHCFM As Double, dblDENSAD As Double, dcSSPW As Decimal) As Double
        Return Convert.ToDouble(Math.Round(New Decimal(Convert.ToDouble(dcSpaceHeatingLoad * 1000) / (dblRHCFM * dblDENSAD * 0.24 * 60) + Convert.ToDouble(dcSSPW)), 1))
    End Function

    ''' <summary>
    ''' Returns a two-item array: index 0 holds MCA = 1.25 * (fan + heater), and index 1 holds MOP,
    ''' based on 2.25 * fan + heater. MOP is snapped to a multiple of 5 that stays above MCA, with a
    ''' floor of 15.
    ''' </summary>
    Public Shared Function Calculate_MCA_MOP(dHeaterCurrent As Double, dFanMotorCurrent As Double, bLog As Boolean) As Double()
        Dim dblRetArray(1) As Double

        Dim d1 As Double = 0
        Dim d2 As Double = 0
        Dim d3 As Double = 15

        ' Example: heater 20 A and fan 4 A give d1 = 30 and d2 = 9 + 20 = 29.
        d1 = 1.25 * (dFanMotorCurrent + dHeaterCurrent)
        d2 = 2.25 * dFanMotorCurrent + dHeaterCurrent

        ' d2 is floored to a multiple of 5, so 29 becomes 25.
        If d2 Mod 5 > 0 Then
            d2 = d2 - d2 Mod 5
        End If

        ' Since 25 <= 30, d2 becomes the next multiple of 5 strictly above d1: 30 - 0 + 5 = 35. An
        ' MCA that is already a multiple of 5 still steps up by 5.
        If d2 <= d1 Then
            d2 = d1
            d2 = d2 - d2 Mod 5 + 5
        End If

        ' The floor of 15 applies last. Example: heater 0 A and fan 1 A give MCA 1.25, d2 is
        ' floored to 0, stepped up to 5, then raised to 15.
        If d2 < d3 Then
            d2 = d3
        End If

        dblRetArray(0) = Math.Round(d1, 1, MidpointRounding.AwayFromZero)
        dblRetArray(1) = Math.Round(d2, 1, MidpointRounding.AwayFromZero)

        If bLog Then
            Dim sb As New System.Text.StringBuilder
            sb.AppendLine("MCA / MOP CALCULATIONS: EC Heater Amps=" + CStr(dHeaterCurrent) + ", Fan Motor Current=" + CStr(dFanMotorCurrent))
            sb.Append("CALCULATION RESULT: MCA=" + CStr(dblRetArray(0)) + ", MOP=" + CStr(dblRetArray(1)))
            ProgramTracer.TraceOut(sb.ToString)
        End If

        Return dblRetArray
    End Function

    Public Shared Function Calculate_TotalAmpDraw(IsKW As Boolean, dblECapacity As Double, sECVoltPhase As String, dblFanMotorFLA As Double) As Double
        Dim dcECapacity As Decimal = 0
        Dim dblAmpDraw As Double = 0

        ' Any exception inside is traced and returns the fan FLA alone. A volt/phase string that
        ' yields no voltage without throwing still returns the fan FLA alone.
        Try
            ' Capacity given in MBH is converted to kW before the amp calculation, because
            ' Calculate_ElecCoil_Amps expects kW.
            If IsKW Then
                dcECapacity = Convert.ToDecimal(dblECapacity)
            Else
                dcECapacity = Calculators.Convert_MBHtoKW(Convert.ToDecimal(dblECapacity))
            End If

            dblAmpDraw = Calculate_ElecCoil_Amps(sECVoltPhase, dcECapacity) + dblFanMotorFLA

        Catch ex As Exception
            dblAmpDraw = dblFanMotorFLA
            ProgramTracer.TraceOut("CALCULATING [TotalAmpDraw], ERROR (VoltPhase=" + Globals.SafeGet(sECVoltPhase, "") + "): " + ex.Message)
        End Try

        Return dblAmpDraw
    End Function

    ''' <summary>
    ''' Returns the largest value among the entries that parse as integers. Non-numeric entries are
    ''' skipped. When nothing parses, Enumerable.Max on the empty list throws
    ''' InvalidOperationException.
    ''' </summary>
    Public Shared Function CalculateAssyMaxCFM(arrAirflows() As String) As Integer
        Dim intAirFlows As New List(Of Integer)

        Dim iTemp As Integer

        For Each cfm As String In arrAirflows
            If Integer.TryParse(cfm, iTemp) Then
                intAirFlows.Add(iTemp)
            End If
        Next

        Return intAirFlows.Max
    End Function

    ''' <summary>
    ''' Returns the terminal MinDPS parsed from text. AirPD is added only for SINGLE, PARALLEL or
    ''' DUAL model types that have a coil. The method traces the inputs and the chosen formula. It
    ''' reads this instance's ModelType field, not vm.ModelType.
    ''' </summary>
    Public Function CalculateAssyMinDPS(MinDPS As String, AirPD As Decimal, Coil As String) As Decimal
        Dim d1 As Decimal = 0
        Dim dblTermMinDPS As Decimal = 0

        dblTermMinDPS = AirPD

        Decimal.TryParse(MinDPS, dblTermMinDPS)
        ' A negative parsed MinDPS is replaced by 0.01.
        If dblTermMinDPS < 0 Then
            dblTermMinDPS = 0.01D
        End If

        Dim sb As New System.Text.StringBuilder
        sb.Append("CALCULATING [AssyMinDPS], INPUTS (MinDPS=" + MinDPS + ", AirPD=" + CStr(AirPD) + ", Coil=" + Coil + ", TerminalMinDPS=" + CStr(dblTermMinDPS) + ")" + vbCrLf)

        Dim Desc As String = String.Empty
        ' All Models except SERIES: Assy Min DPS = Terminal Min DPS + Terminal AirPD (Airflow Pressure Drop) 
        If Not String.IsNullOrEmpty(ModelType) Then
            ' The test is a substring match on ModelType, so any type containing one of these
            ' words qualifies.
            If ModelType.Contains("SINGLE") OrElse ModelType.Contains("PARALLEL") OrElse ModelType.Contains("DUAL") Then
                ' Coil is compared case-insensitively against NONE. Example: MinDPS "0.25" with
                ' AirPD 0.10 and a real coil gives 0.35, while the same inputs with Coil "none"
                ' give 0.25.
                If String.IsNullOrEmpty(Coil) OrElse Coil.ToUpper = "NONE" Then
                    d1 = dblTermMinDPS
                    Desc = "AssyMinDPS = TerminalDPS = " + CStr(d1)
                Else
                    d1 = dblTermMinDPS + AirPD
                    Desc = "AssyMinDPS = TerminalDPS + AirPD = " + CStr(d1)
                End If
            Else
                d1 = dblTermMinDPS
                Desc = "AssyMinDPS = TerminalDPS = " + CStr(d1)
            End If
        Else
            d1 = dblTermMinDPS
            Desc = "AssyMinDPS = TerminalDPS = " + CStr(d1)
        End If

        sb.Append("CALCULATION RESULT [AssyMinDPS]: " + Desc + vbCrLf)
        ProgramTracer.TraceOut(sb.ToString)

        Return d1
    End Function

    ''' <summary>
    ''' Resets the dimension outputs so that a failed row lookup leaves zeros instead of values from
    ''' an earlier call.
    ''' </summary>
    Private Sub ClearOutputs()
        CasingHeight = 0
        CasingWidth = 0
        CasingLength = 0
        DischDuctHeight = 0
        DischDuctWidth = 0
        Weight = 0
    End Sub

    ''' <summary>
    ''' Returns the velocity pressure at the inlet minus the velocity pressure at the discharge,
    ''' each computed as (CFM / area / 4005)^2. It also loads the casing and duct dimension outputs
    ''' from the matching TUDimensions row and traces each step.
    ''' </summary>
    Public Function CalculateAssyMinDPV(iMaxCFM As Integer, TableCaseSize As String, sUnitSize As String) As Decimal
        Dim result As Decimal = 0
        Dim dPV As Double = 0
        Dim dPV2 As Double = 0

        Dim Vel1 As Double
        Dim Vel2 As Double
        Dim A1 As Double
        Dim A2 As Double

        Dim sb As New System.Text.StringBuilder
        sb.AppendLine("CALCULATING [AssyMinDPV], INPUTS (MaxCFM=" + CStr(iMaxCFM) + ", CaseSize=" + TableCaseSize)

        ' The outputs must be cleared first, because they are only reassigned when a dimension row
        ' is found.
        Me.ClearOutputs()

        ' The TUDimensions table is filled on first use, and only when the dataset exists but the
        ' table is still empty.
        If Not vm.TUDataDataSet Is Nothing AndAlso vm.TUDataDataSet.TUDimensions.Rows.Count = 0 Then
            Dim tad As New TUDataDataSetTableAdapters.TUDimensionsTableAdapter
            tad.Fill(vm.TUDataDataSet.TUDimensions)
        End If

        If Not vm.TUDataDataSet Is Nothing AndAlso vm.TUDataDataSet.TUDimensions.Rows.Count > 0 Then
            Dim dr As DataRow = GetItemDimensionRow(TableCaseSize, sUnitSize)
            If Not dr Is Nothing Then
                Me.CasingHeight = Globals.SafeGetDbl(dr("CasingH"), 0)
                Me.CasingWidth = Globals.SafeGetDbl(dr("CasingW"), 0)
                Me.CasingLength = Globals.SafeGetDbl(dr("CasingL"), 0)
                Me.DischDuctHeight = Globals.SafeGetDbl(dr("DischDuctH"), 0)
                Me.DischDuctWidth = Globals.SafeGetDbl(dr("DischDuctW"), 0)

                ' A nonzero discharge duct diameter overrides the rectangular width in
                ' DischDuctWidth.
                Dim InDuctDia As Double = Globals.SafeGetDbl(dr("DischDuctDia"), 0)
                If InDuctDia > 0 Then
                    Me.DischDuctWidth = InDuctDia
                End If
                Me.Weight = Globals.SafeGetInt(dr("Weight"), 0)
            End If

            Dim objIter As TUCalcIteration
            objIter = TUCalculatorEx.CreateIterationFromVM(vm.FloModel, vm.ModelType, vm.HW_NbrRows, vm.SelectedCasingSize, vm.SelectedUnitSize, vm.SelectedInletSize)
            A1 = TUCalculatorEx.GetInletDuctArea(dr, objIter)
            If A1 > 0 Then
                Vel1 = iMaxCFM / A1
                ' Example: MaxCFM 800 through an inlet area of 0.5 gives a velocity of 1600 and
                ' dPV = (1600 / 4005)^2 = 0.16. When the area is 0, dPV stays 0.
                dPV = ((Vel1 / 4005) ^ 2)
                sb.AppendLine("A1 = " + CStr(A1))
                sb.AppendLine("Velocity1 = MaxCFM / A1 = " + CStr(Vel1))
                sb.AppendLine("dPV1 = (Velocity1 / 4005)^ 2 = " + CStr(dPV))
            End If

            ' Setting dPV2 equal to dPV makes the result 0. This happens when the model code or
            ' model type is missing, and for the XAFT and RF3 flow models.
            If String.IsNullOrEmpty(vm.ZenrodorModel) OrElse String.IsNullOrEmpty(vm.ModelType) Then
                dPV2 = dPV
                sb.AppendLine("dPV2 = dPV1")
            Else
                If vm.FloModel = "XAFT" OrElse vm.FloModel = "RF3" Then
                    dPV2 = dPV
                    sb.AppendLine("dPV2 = dPV1")
                ElseIf vm.ModelType.Contains("SERIES") Then
                    ' For SERIES types there is no discharge term, so the result is the full inlet
                    ' velocity pressure.
                    dPV2 = 0
                    sb.AppendLine("dPV2 = 0")
                Else
                    A2 = TUCalculatorEx.GetDisrchargeDuctArea(dr)
                    If A2 > 0 Then
                        Vel2 = iMaxCFM / A2
                        dPV2 = ((Vel2 / 4005) ^ 2)
                        sb.AppendLine("A2 = " + CStr(A2))
                        sb.AppendLine("Velocity2 = MaxCFM / A2 = " + CStr(Vel2))
                        sb.AppendLine("dPV2 = (Velocity2 / 4005)^ 2 = " + CStr(dPV2))
                    End If
                End If
            End If
        End If

        ' When the dataset is missing, both terms stay 0 and the method returns 0.
        result = (dPV - dPV2)
        sb.AppendLine("CALCULATION RESULT [AssyMinDPV]: dPV1 - dPV2 = " + CStr(result))

        ProgramTracer.TraceOut(sb.ToString)

        Return result
    End Function

    ''' <summary>
    ''' Builds a TUDimensions filter from the model code, a size column chosen by model type, and a
    ''' coil row count. It requires Me.ModelType to be set, since ModelType.Contains on Nothing
    ''' throws.
    ''' </summary>
    Private Function GetItemDimensionRow(CaseSize As String, sUnitSize As String) As DataRow
        Dim sQuery As New System.Text.StringBuilder
        sQuery.Append("[ModelCode] ='" + vm.ZenrodorModel + "'")

        ' SINGLE and DD00 DUAL match SearchSize to the inlet size. SERIES matches CasingSize to
        ' the unit size. PARALLEL and the other DUAL models match CasingSize to the case size.
        If Me.ModelType.Contains("SINGLE") Then
            sQuery.Append(" AND [SearchSize] ='" + vm.SelectedInletSize + "'")
        ElseIf Me.ModelType.Contains("SERIES") Then
            sQuery.Append(" AND [CasingSize] ='" + sUnitSize + "'")
        ElseIf Me.ModelType.Contains("PARALLEL") Then
            ' PARALLEL passes the case size through Globals.SafeGetInt and back to text, while the
            ' DUAL branch uses CaseSize exactly as given.
            sQuery.Append(" AND [CasingSize] ='" + CStr(Globals.SafeGetInt(CaseSize, 0)) + "'")
        ElseIf Me.ModelType.Contains("DUAL") Then
            If vm.ZenrodorModel = "DD00" Then
                sQuery.Append(" AND [SearchSize] ='" + vm.SelectedInletSize + "'")
            Else
                sQuery.Append(" AND [CasingSize] ='" + CaseSize + "'")
            End If
        End If

        Dim iRows As Integer = 0
        ' When the hot water panel is visible, the Coil clause takes the numeric row count, or is
        ' left out if the count doesn't parse. When the panel is hidden, the filter always
        ' requires Coil = 0.
        If vm.HWPanelVisibility = System.Windows.Visibility.Visible Then
            If Integer.TryParse(vm.HW_NbrRows, iRows) Then
                sQuery.Append(" AND [Coil] =" + CStr(iRows))
            End If
        Else
            sQuery.Append(" AND [Coil] =" + CStr(iRows))
        End If

        ' Returns whatever single row UtilityFunctions.SafeGetRow finds for the filter.
        ' CalculateAssyMinDPV checks it for Nothing.
        Return UtilityFunctions.SafeGetRow(vm.TUDataDataSet.TUDimensions, sQuery.ToString)
    End Function

    ''' <summary>
    ''' Calculate Airflow Sensor Values
    ''' </summary>
    ''' <param name="vm"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetAirflowSensorSignal(vm As TUPerformanceViewModel, bMax As Boolean) As Double()
        ' There are three slots: index 0 is the selected sensor, index 1 is the hot airflow sensor
        ' and index 2 is the total airflow sensor. Each slot stays 0 unless its lookup succeeds.
        Dim dblSignals(2) As Double

        If vm.TUDataDataSet.TUSensorSignal.Rows.Count > 0 Then
            Dim strExpression As String

            'Find the sensor TypeCode and Sensor Size corresponding to the selected Inlet Size
            For index As Integer = 0 To 2
                ' Each index pairs a sensor type code with the size from GetSensorSize and the
                ' airflow from GetSensorAirflow, using the same index.
                Dim strSensorTypeCode As String = New String() {vm.SelectedSensor, vm.HotAirflowSensor, vm.TotalAirflowSensor}(index)
                Dim sSensorSize As String = GetSensorSize(vm, index)

                'Find the record in the Sensor Signal data table matching the sensor size and type code
                strExpression = String.Format("[Size] ='{0}' AND [TypeCode] ='{1}'", sSensorSize, strSensorTypeCode)

                Dim dMinSignal As Double = 0

                Dim sensorRows() As DataRow = UtilityFunctions.SafeGetRows(vm.TUDataDataSet.TUSensorSignal, strExpression)
                ' Only a unique Size and TypeCode match is used. No match, or several matches,
                ' leave the signal at 0.
                If sensorRows.Length = 1 Then
                    Dim dblKFactor As Double = Globals.SafeGetDbl(sensorRows(0)("Kfactor"), 0)
                    ' Example: an airflow of 600 with a Kfactor of 300 gives (600 / 300)^2 = 4.00
                    ' after rounding to two decimals.
                    dMinSignal = ((GetSensorAirflow(vm, index, bMax) / dblKFactor) ^ 2)
                End If

                dMinSignal = Math.Round(dMinSignal, 2)
                dblSignals(index) = dMinSignal
            Next
        End If

        Return dblSignals
    End Function

    ''' <summary>
    ''' For DUAL models each sensor index gets its own size. For other models every index gets the
    ''' same size: InletSizeCode for SINGLE, or the selected inlet size as integer text otherwise.
    ''' </summary>
    Private Shared Function GetSensorSize(vm As TUPerformanceViewModel, idx As Integer) As String
        Dim strRet As String = String.Empty

        If vm.ModelType.Contains("DUAL") Then
            Select Case idx
                Case 0 : strRet = vm.InletSizeCode.ToString
                Case 1 : strRet = Globals.SafeGetInt(vm.InletSizeHot, 0).ToString
                Case 2 : strRet = vm.SelectedCasingSize   'case size
            End Select
        Else
            If vm.ModelType.Contains("SINGLE") Then
                strRet = vm.InletSizeCode.ToString
            Else
                strRet = Globals.SafeGetInt(vm.SelectedInletSize, 0).ToString
            End If
        End If
        Return strRet
    End Function

    ''' <summary>
    ''' Returns the airflow for the sensor index, using the maximum or minimum airflow according to
    ''' bMax. Outside DUAL models only index 0 gets an airflow, so indices 1 and 2 give 0 and their
    ''' signals stay 0.
    ''' </summary>
    Private Shared Function GetSensorAirflow(vm As TUPerformanceViewModel, idx As Integer, bMax As Boolean) As Integer
        Dim iRet As Integer

        If vm.ModelType.Contains("DUAL") Then
            Select Case idx
                Case 0
                    If bMax Then
                        iRet = Globals.SafeGetInt(vm.SelectedMaxAirFlow, 0)
                    Else
                        iRet = Globals.SafeGetInt(vm.SelectedMinAirFlow, 0)
                    End If
                Case 1
                    If bMax Then
                        iRet = Globals.SafeGetInt(vm.PriMaxAirflowHot, 0)
                    Else
                        iRet = Globals.SafeGetInt(vm.PriMinAirflowHot, 0)
                    End If
                Case 2
                    If bMax Then
                        iRet = Globals.SafeGetInt(vm.SelectedMaxAirFlow, 0)
                    Else
                        ' The DUAL total sensor's minimum is the selected minimum plus the
                        ' hot-side minimum, while its maximum is the selected maximum alone.
                        iRet = Globals.SafeGetInt(vm.SelectedMinAirFlow, 0) + Globals.SafeGetInt(vm.PriMinAirflowHot, 0)
                    End If
            End Select
        Else
            If idx = 0 Then
                If bMax Then
                    iRet = Globals.SafeGetInt(vm.SelectedMaxAirFlow, 0)
                Else
                    iRet = Globals.SafeGetInt(vm.SelectedMinAirFlow, 0)
                End If
            End If
        End If
        Return iRet
    End Function

    ''' <summary>
    ''' Calculate the combined space sound pressure levels of two sound level arrays
    ''' </summary>
    ''' <param name="al1"></param>
    ''' <param name="al2"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetSpaceSoundPressure(al1 As ArrayList, al2 As ArrayList) As ArrayList
        ' The result list has six slots, matching the six bands. al1 supplies the count and may
        ' hold at most six entries, and al2 must hold at least as many as al1.
        Dim arrRet As New ArrayList(New Integer(5) {})
        For i As Integer = 0 To al1.Count - 1
            Dim dbA As Integer = CInt(al1(i))
            Dim dbB As Integer = 0
            Dim dblTotal As Double = 0

            ' With no second array, each level passes through 10 * log10(10^(A/10)), which returns
            ' A, so the output matches al1 after CInt.
            If al2 Is Nothing OrElse al2.Count = 0 Then
                dblTotal = Math.Log10(Math.Pow(10, (dbA / 10))) * 10
            Else
                dbB = CInt(al2(i))
                ' Two levels are added on an energy basis. Example: 40 and 40 give 10 * log10(2 *
                ' 10^4) = 43.01, which rounds to 43, and 40 and 30 give 40.41, which rounds to 40.
                dblTotal = Math.Log10((Math.Pow(10, (dbA / 10))) + (Math.Pow(10, (dbB / 10)))) * 10
            End If
            ' Math.Round returns a Double, so each Integer slot is replaced with a rounded Double.
            arrRet(i) = Math.Round(dblTotal, 0)
        Next

        Return arrRet
    End Function

End Class
