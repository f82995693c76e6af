''' <summary>
''' Looks up rows in a DataTable by one or two numeric key columns and interpolates the values
''' stored in the neighbouring rows. Each lookup method sorts the rows, finds the first row at or
''' above the requested key as the upper bracket and takes the row before it as the lower bracket.
''' It then passes the bracket keys and values to Calculators.Interpolate or
''' Calculators.BiLinearInterpolate and rounds the results. The protected fields x, y, x1, y1, x2,
''' y2 and aq11 to aq22 hold the state of whichever call ran last, and GetSummary and ReturnMessage
''' read it. Out-of-range keys either return the nearest row's values or return Nothing, with the
''' reason written to ReturnMessage.
''' </summary>
Public Class DataInterpolator
    Private _ReturnMessage As String
    ''' <summary>
    ''' Shared by every lookup method and never cleared between calls, so after one call some fields
    ''' can still hold values from an earlier call of a different method.
    ''' </summary>
    Protected x, y, x1, y1, x2, y2 As Double
    ''' <summary>
    ''' Corner value lists: the first digit is the x bracket and the second the y bracket (1 =
    ''' lower, 2 = upper), so aq21 holds the row at x2, y1.
    ''' </summary>
    Protected aq11, aq12, aq21, aq22 As ArrayList


    ''' <summary>
    ''' Reads only the fields left by the most recent lookup. It is meant for diagnostics after a
    ''' call, not as input to any calculation.
    ''' </summary>
    Public Function GetSummary() As String

        Return "Summary***** " & vbNewLine _
            & "x:   " & x & vbNewLine _
            & "y:   " & y & vbNewLine _
            & "x1:  " & x1 & vbNewLine _
            & "y1:  " & y1 & vbNewLine _
            & "x2:  " & x2 & vbNewLine _
            & "y2:  " & y2 & vbNewLine _
            & "Q11: " & Calculators.ArrayToString(aq11) & vbNewLine _
            & "Q12: " & Calculators.ArrayToString(aq12) & vbNewLine _
            & "Q21: " & Calculators.ArrayToString(aq21) & vbNewLine _
            & "Q22: " & Calculators.ArrayToString(aq22) & vbNewLine _
            & "Return Message: " & ReturnMessage & vbNewLine

    End Function

    ''' <summary>
    ''' Returns the six OB2 to OB7 values interpolated along one column. For example, with key rows
    ''' 100 and 200 and iValue 150, x1 = 100, x2 = 200, aq11 comes from row 100 and aq12 from row
    ''' 200.
    ''' </summary>
    Public Function GetLwArrayTUSingleInterp(iValue As Integer, dt As DataTable, strColName As String) As ArrayList
        Dim al As New ArrayList(6) 'Array to hold result

        x = iValue

        ' Sorting ascending is what makes the first row at or above iValue the upper bracket and
        ' the row before it the lower one.
        Dim drArray() As DataRow = dt.Select("", strColName & " ASC")

        Dim i, jjUindex As Integer

        jjUindex = 0

        For i = 0 To UBound(drArray)
            If drArray(i)(strColName) >= iValue Then
                x2 = drArray(i)(strColName)
                aq12 = New ArrayList({drArray(i)("OB2"), drArray(i)("OB3"), drArray(i)("OB4"), _
                                      drArray(i)("OB5"), drArray(i)("OB6"), drArray(i)("OB7")})

                ' On an exact match both brackets point at the same row, so x1 = x2.
                If drArray(i)(strColName) = iValue Then
                    x1 = x2
                    jjUindex = i
                Else
                    ' The key is below every row, so no lower bracket exists. The lowest row's six
                    ' values are returned as stored, without rounding.
                    If i = 0 Then
                        x1 = drArray(i)(strColName)
                        jjUindex = i
                        ReturnMessage = "Returning closest sound data.  " _
                            & strColName & " (" & CStr(iValue) & ") entered is lower than available data."

                        al.Add(drArray(jjUindex)("OB2"))
                        al.Add(drArray(jjUindex)("OB3"))
                        al.Add(drArray(jjUindex)("OB4"))
                        al.Add(drArray(jjUindex)("OB5"))
                        al.Add(drArray(jjUindex)("OB6"))
                        al.Add(drArray(jjUindex)("OB7"))

                        Return al
                    Else
                        x1 = drArray(i - 1)(strColName)
                        jjUindex = i - 1
                    End If
                End If
                aq11 = New ArrayList({drArray(jjUindex)("OB2"), drArray(jjUindex)("OB3"), drArray(jjUindex)("OB4"), _
                                      drArray(jjUindex)("OB5"), drArray(jjUindex)("OB6"), drArray(jjUindex)("OB7")})

                Exit For
            End If
        Next

        ' The loop only ends with i past UBound when no row reached iValue. This includes an empty
        ' table, where UBound is -1 and i stays 0.
        If i > UBound(drArray) Then
            ReturnMessage = strColName & " (" & CStr(iValue) & ") entered is higher than available data."
            Return Nothing

        End If

        For j As Integer = 0 To aq11.Count - 1
            ' Rounded to whole numbers with ties going away from zero, so 42.5 becomes 43 and
            ' -42.5 becomes -43.
            al.Add(Math.Round(CDec(Calculators.Interpolate(x, x1, x2, aq11(j), aq12(j))), 0, MidpointRounding.AwayFromZero))
        Next

        Return al

    End Function

    ''' <summary>
    ''' Bilinear lookup over two key columns. It first finds x1/x2 in strColName1, then y1/y2 in
    ''' strColName2 among the rows sharing each x bracket, and combines the four corner lists into
    ''' six rounded values.
    ''' </summary>
    Public Function GetLwArrayTUDblInterp(iValue1 As Integer, dblValue2 As Double, dt As DataTable, _
                                       strColName1 As String, strColName2 As String, xTolerance As Double) As ArrayList

        Dim iUIndex As Integer = -1
        Dim al As New ArrayList(6) 'Array to hold result

        ' The corner lists are rebuilt on every call because the y passes below append to them
        ' with Add.
        aq11 = New ArrayList(6)
        aq12 = New ArrayList(6)
        aq21 = New ArrayList(6)
        aq22 = New ArrayList(6)

        x = iValue1
        y = dblValue2

        ' Rows are ordered by strColName2 first, so "first row at or above" and "previous row"
        ' refer to this combined order, not to strColName1 alone.
        Dim drArray() As DataRow = dt.Select("", strColName2 & " ASC, " & strColName1 & " ASC")


        Dim i As Integer

        For i = 0 To UBound(drArray)  'Searches first for value entry of x1 and x2 (x for columns)
            If drArray(i)(strColName1) >= iValue1 Then
                x2 = drArray(i)(strColName1)

                If drArray(i)(strColName1) = iValue1 Then
                    x1 = x2
                    Exit For

                Else

                    If i = 0 Then
                        x1 = drArray(i)(strColName1)
                        ReturnMessage = "Returning closest sound data.  " _
                            & strColName1 & "  entered(" & CStr(iValue1) & ") is lower than available data."

                        iUIndex = i 'Assign index for to use for returning the closest value

                        al.Add(drArray(iUIndex)("OB2"))
                        al.Add(drArray(iUIndex)("OB3"))
                        al.Add(drArray(iUIndex)("OB4"))
                        al.Add(drArray(iUIndex)("OB5"))
                        al.Add(drArray(iUIndex)("OB6"))
                        al.Add(drArray(iUIndex)("OB7"))

                        Return al

                    Else
                        x1 = drArray(i - 1)(strColName1)

                    End If

                    Exit For

                End If

            End If

        Next

        ' Reached when no row's strColName1 is at or above iValue1. A positive xTolerance then
        ' allows a row below the key to serve as x2.
        If i > UBound(drArray) Then 'Got here because the selected x value is higher than all 'x's in the DS

            If xTolerance > 0 Then

                For i = 0 To UBound(drArray)

                    ' Percent distance relative to the requested key: iValue1 1050 against a row
                    ' value of 1000 gives 50 / 1050 * 100 ≈ 4.76, which passes a tolerance of 10.
                    If ((Math.Abs(iValue1 - drArray(i)(strColName1))) / iValue1) * 100 <= xTolerance Then

                        x2 = drArray(i)(strColName1)

                        'Same as above
                        If drArray(i)(strColName1) = iValue1 Then
                            x1 = x2
                            Exit For

                        Else

                            ' Every row is below iValue1 on this path, so the exact-match branch
                            ' cannot succeed here. A match on the first row returns that row's raw
                            ' values.
                            If i = 0 Then
                                x1 = drArray(i)(strColName1)
                                ReturnMessage = "Returning closest sound data.  " _
                                    & strColName1 & "  entered(" & CStr(iValue1) & ") is lower than available data."

                                iUIndex = i 'Assign index for to use for returning the closest value

                                al.Add(drArray(iUIndex)("OB2"))
                                al.Add(drArray(iUIndex)("OB3"))
                                al.Add(drArray(iUIndex)("OB4"))
                                al.Add(drArray(iUIndex)("OB5"))
                                al.Add(drArray(iUIndex)("OB6"))
                                al.Add(drArray(iUIndex)("OB7"))

                                Return al

                            Else
                                x1 = drArray(i - 1)(strColName1)

                            End If

                            Exit For

                        End If

                    End If

                Next

            End If

        End If

        ' Still past the end means either the tolerance search found nothing or xTolerance was
        ' zero or negative.
        If i > UBound(drArray) Then 'Got here because the selected x value is higher than all 'x's in the DS
            ReturnMessage = strColName1 & " (" & CStr(iValue1) & ") entered is higher than available data."
            Return Nothing

        End If

        'Quadrants x2, y1 and x2, y2
        drArray = dt.Select(strColName1 & "=" & x2, strColName2 & " ASC")

        ' This pass sees only the rows whose strColName1 equals x2, so y1 and y2 here are the y
        ' brackets of the upper x column.
        For i = 0 To UBound(drArray)  'Searches for y1 and y2 (y for rows)
            If drArray(i)(strColName2) >= dblValue2 Then  'Find the first row (y direction) with a value equal to or higher than the value entered
                y2 = drArray(i)(strColName2)

                aq22.Add(drArray(i)("OB2"))
                aq22.Add(drArray(i)("OB3"))
                aq22.Add(drArray(i)("OB4"))
                aq22.Add(drArray(i)("OB5"))
                aq22.Add(drArray(i)("OB6"))
                aq22.Add(drArray(i)("OB7"))

                If y2 = dblValue2 Then
                    ' On an exact y match, aq21 becomes the same list object as aq22, not a copy.
                    aq21 = aq22
                    y1 = y2

                    Exit For

                Else

                    ' The y key is below every row of the x2 column, so that row's six raw values
                    ' are returned without interpolating.
                    If i = 0 Then

                        aq21.Add(drArray(i)("OB2"))
                        aq21.Add(drArray(i)("OB3"))
                        aq21.Add(drArray(i)("OB4"))
                        aq21.Add(drArray(i)("OB5"))
                        aq21.Add(drArray(i)("OB6"))
                        aq21.Add(drArray(i)("OB7"))

                        y1 = drArray(i)(strColName2)

                        ReturnMessage = "Returning closest sound data.  " _
                            & strColName2 & "  (" & CStr(dblValue2) & ") is lower than available data."

                        Return aq21

                    Else

                        aq21.Add(drArray(i - 1)("OB2"))
                        aq21.Add(drArray(i - 1)("OB3"))
                        aq21.Add(drArray(i - 1)("OB4"))
                        aq21.Add(drArray(i - 1)("OB5"))
                        aq21.Add(drArray(i - 1)("OB6"))
                        aq21.Add(drArray(i - 1)("OB7"))

                        y1 = drArray(i - 1)(strColName2)

                    End If
                    Exit For

                End If

            End If
        Next

        ' No row in the x2 column reached dblValue2.
        If i > UBound(drArray) Then 'Got here because the selected y value is higher than all 'y's in the DS

            ReturnMessage = strColName2 & " (" & CStr(dblValue2) & ") entered is higher than available data."
            Return Nothing

        End If

        'Quadrants x1, y1 and x1, y2

        drArray = dt.Select(strColName1 & "=" & x1, strColName2 & " ASC")

        ' Same search repeated in the x1 column. Its y values are not stored, so this pass relies
        ' on the x1 column sharing the y1 and y2 found at x2.
        For i = 0 To UBound(drArray)
            If drArray(i)(strColName2) >= dblValue2 Then  'Find the second row (y direction) with a value equal to or higher than the value entered 
                aq12.Add(drArray(i)("OB2"))
                aq12.Add(drArray(i)("OB3"))
                aq12.Add(drArray(i)("OB4"))
                aq12.Add(drArray(i)("OB5"))
                aq12.Add(drArray(i)("OB6"))
                aq12.Add(drArray(i)("OB7"))

                ' This tests y2 from the x2 pass, not the y value of the current row.
                If y2 = dblValue2 Then
                    aq11 = aq12

                    Exit For

                Else

                    ' The y key is below the x1 column's data, so the x1 row's raw values are
                    ' returned.
                    If i = 0 Then

                        aq11.Add(drArray(i)("OB2"))
                        aq11.Add(drArray(i)("OB3"))
                        aq11.Add(drArray(i)("OB4"))
                        aq11.Add(drArray(i)("OB5"))
                        aq11.Add(drArray(i)("OB6"))
                        aq11.Add(drArray(i)("OB7"))

                        ReturnMessage = "Returning closest sound data.  " _
                            & strColName2 & "  entered(" & CStr(dblValue2) & ") is lower than available data."

                        Return aq11

                    Else

                        aq11.Add(drArray(i - 1)("OB2"))
                        aq11.Add(drArray(i - 1)("OB3"))
                        aq11.Add(drArray(i - 1)("OB4"))
                        aq11.Add(drArray(i - 1)("OB5"))
                        aq11.Add(drArray(i - 1)("OB6"))
                        aq11.Add(drArray(i - 1)("OB7"))
                    End If

                    Exit For

                End If

            End If
        Next

        ' No row in the x1 column reached dblValue2.
        If i > UBound(drArray) Then 'Got here because the selected y value is higher than all 'y's in the DS
            ReturnMessage = strColName2 & " (" & CStr(dblValue2) & ") entered is higher than available data."
            Return Nothing

        End If

        ' The arguments go in the order x, y, x1, y1, x2, y2, then corners Q11, Q12, Q21, Q22.
        ' Each of the six positions is interpolated and rounded to a whole number.
        al.Add(Math.Round(CDec(Calculators.BiLinearInterpolate(x, y, x1, y1, x2, y2, aq11(0), aq12(0), aq21(0), aq22(0))), 0, MidpointRounding.AwayFromZero))
        al.Add(Math.Round(CDec(Calculators.BiLinearInterpolate(x, y, x1, y1, x2, y2, aq11(1), aq12(1), aq21(1), aq22(1))), 0, MidpointRounding.AwayFromZero))
        al.Add(Math.Round(CDec(Calculators.BiLinearInterpolate(x, y, x1, y1, x2, y2, aq11(2), aq12(2), aq21(2), aq22(2))), 0, MidpointRounding.AwayFromZero))
        al.Add(Math.Round(CDec(Calculators.BiLinearInterpolate(x, y, x1, y1, x2, y2, aq11(3), aq12(3), aq21(3), aq22(3))), 0, MidpointRounding.AwayFromZero))
        al.Add(Math.Round(CDec(Calculators.BiLinearInterpolate(x, y, x1, y1, x2, y2, aq11(4), aq12(4), aq21(4), aq22(4))), 0, MidpointRounding.AwayFromZero))
        al.Add(Math.Round(CDec(Calculators.BiLinearInterpolate(x, y, x1, y1, x2, y2, aq11(5), aq12(5), aq21(5), aq22(5))), 0, MidpointRounding.AwayFromZero))

        Return al

    End Function

    ''' <summary>
    ''' Written only on edge cases by most methods, so a successful call can leave an older message
    ''' in place. GetSoundCriteriaSingleInterp is the one method that clears it first.
    ''' </summary>
    Public Property ReturnMessage() As String
        Get
            Return _ReturnMessage
        End Get
        Set(ByVal value As String)
            _ReturnMessage = value
        End Set
    End Property

    ''' <summary>
    ''' Finds the MinDPS for a flow by bracketing LookupCFM among the MaxCFM rows. It reuses y1 and
    ''' y2 as the MinDPS values of the two bracketing rows.
    ''' </summary>
    Public Function GetMinDPS_SingleInterp(LookupCFM As Integer, dt As DataTable) As Double

        Const cstrCFMSort = "MaxCFM"
        Const cstrColName = "MinDPS"

        Dim dblReturnValue As Double = 0
        Dim dblValue As Double = LookupCFM

        x = dblValue

        Dim drArray() As DataRow = dt.Select("", cstrCFMSort & " ASC")

        Dim i, jjIndex As Integer
        jjIndex = 0

        For i = 0 To UBound(drArray)
            If drArray(i)(cstrCFMSort) >= dblValue Then
                x2 = drArray(i)(cstrCFMSort)
                y2 = drArray(i)(cstrColName)

                If drArray(i)(cstrCFMSort) = dblValue Then
                    x1 = x2
                    jjIndex = i

                Else
                    ' A flow below every MaxCFM returns the first row's MinDPS without setting any
                    ' message.
                    If i = 0 Then
                        x1 = drArray(i)(cstrCFMSort)
                        dblReturnValue = drArray(i)(cstrColName)
                        GetMinDPS_SingleInterp = dblReturnValue
                        Exit Function

                    End If
                    x1 = drArray(i - 1)(cstrCFMSort)
                    jjIndex = i - 1

                End If

                y1 = drArray(jjIndex)(cstrColName)
                Exit For

            End If
        Next

        ' A flow above every row returns the MinDPS of the highest MaxCFM row, or 0 for an empty
        ' table.
        If i > UBound(drArray) Then

            If drArray.Length > 0 Then
                dblReturnValue = drArray(drArray.Length - 1)(cstrColName)
            End If

            GetMinDPS_SingleInterp = dblReturnValue

        Else

            ' Interpolation is skipped when both brackets hold the same MinDPS. Otherwise the
            ' result is rounded to two decimal places, not to whole numbers.
            If y1 <> y2 Then
                dblReturnValue = Math.Round(CDec(Calculators.Interpolate(x, x1, x2, y1, y2)), 2, MidpointRounding.AwayFromZero)

            Else

                dblReturnValue = y1

            End If

            GetMinDPS_SingleInterp = dblReturnValue

        End If

    End Function

    ''' <summary>
    ''' Returns a three-item list: the criteria value, the column name, and a flag in ReturnMessage.
    ''' The flag is "=" for an exact or interpolated hit, "&lt;" below the data or "&gt;" above it.
    ''' </summary>
    Public Function GetSoundCriteriaSingleInterp(iValue As Double, dt As DataTable, strColName As String) As ArrayList

        ' The empty message doubles as the flag meaning "bracketed, needs interpolation", so it
        ' must be cleared before the search.
        ReturnMessage = "" ' Initialize the external message

        Dim aq As New ArrayList(2)
        x = iValue

        Dim drArray() As DataRow = dt.Select(" ", strColName & " ASC")

        Dim i, jjUindex As Integer
        jjUindex = 0

        For i = 0 To UBound(drArray)
            If drArray(i)(strColName) >= iValue Then
                x2 = drArray(i)(strColName)
                aq12 = New ArrayList({drArray(i)("CriteriaValue")})

                If drArray(i)(strColName) = iValue Then
                    x1 = x2
                    jjUindex = i
                    ReturnMessage = "="

                Else

                    ' Below the data: the lowest row's CriteriaValue is returned unrounded, with
                    ' the flag "<".
                    If i = 0 Then
                        x1 = drArray(i)(strColName)
                        jjUindex = i
                        ReturnMessage = "<"
                        aq12 = New ArrayList({drArray(i)("CriteriaValue")})
                        Exit For

                    Else
                        x1 = drArray(i - 1)(strColName)
                        jjUindex = i - 1

                    End If
                End If
                aq11 = New ArrayList({drArray(jjUindex)("CriteriaValue")})

                Exit For
            End If

        Next

        ' Above the data: the highest row's CriteriaValue is placed in aq12 for return.
        If i > UBound(drArray) Then
            ReturnMessage = ">"
            aq12 = New ArrayList({drArray(i - 1)("CriteriaValue")})


        End If

        ' Only a bracketed key still has an empty message. Exact, below and above cases return
        ' aq12(0) as stored.
        If ReturnMessage = "" Then
            aq.Add(Math.Round(CDec(Calculators.Interpolate(x, x1, x2, aq11(0), aq12(0))), 0, MidpointRounding.AwayFromZero))
            ReturnMessage = "="
        Else
            aq.Add(aq12(0))
        End If

        aq.Add(strColName)
        aq.Add(ReturnMessage)


        Return aq

    End Function

    ''' <summary>
    ''' Interpolates the MinCFM and MaxCFM pair for a key in strColName. Unlike the sound lookups, a
    ''' key outside the data on either side returns Nothing rather than the nearest row.
    ''' </summary>
    Public Function GetCFMsSingleInterp(dblValue As Double, dt As DataTable, strColName As String) As ArrayList


        Dim al As New ArrayList(2) 'Array to hold result

        x = dblValue

        Dim drArray() As DataRow = dt.Select("", strColName & " ASC")

        Dim i, jjIndex As Integer
        jjIndex = 0

        For i = 0 To UBound(drArray)
            If drArray(i)(strColName) >= dblValue Then
                x2 = drArray(i)(strColName)
                aq12 = New ArrayList({drArray(i)("MinCFM"), drArray(i)("MaxCFM")})

                If drArray(i)(strColName) = dblValue Then
                    x1 = x2
                    jjIndex = i
                Else

                    If i = 0 Then
                        x1 = drArray(i)(strColName)
                        jjIndex = i
                        ReturnMessage = strColName & " (" & CStr(dblValue) & ") entered is lower than available data."
                        Return Nothing

                    Else
                        x1 = drArray(i - 1)(strColName)
                        jjIndex = i - 1

                    End If
                End If
                aq11 = New ArrayList({drArray(jjIndex)("MinCFM"), drArray(jjIndex)("MaxCFM")})

                Exit For
            End If

        Next

        If i > UBound(drArray) Then
            ReturnMessage = strColName & " (" & CStr(dblValue) & ") entered is higher than available data."
            Return Nothing

        End If

        ' Item 0 is MinCFM and item 1 is MaxCFM, each rounded to a whole number.
        al.Add(Math.Round(CDec(Calculators.Interpolate(x, x1, x2, aq11(0), aq12(0))), 0, MidpointRounding.AwayFromZero))
        al.Add(Math.Round(CDec(Calculators.Interpolate(x, x1, x2, aq11(1), aq12(1))), 0, MidpointRounding.AwayFromZero))

        Return al


    End Function


End Class

''' <summary>
''' A plain name/value pair held in public fields, with no validation.
''' </summary>
Public Class SelectedOption

    Public Name As String
    Public OptionValue As String

End Class
