Imports System.Collections.ObjectModel

''' <summary>
''' The sound plotter's band arithmetic: NC band equivalents, A-weighted band levels, the NC
''' rating, the dB(A) energy sum and the RC level. SoundPlotterViewModel calls these for each
''' plot type.
''' </summary>
Friend Module SoundPlotCalculations

    ''' <summary>
    ''' Cap in dB applied to each band before an energy sum.
    ''' </summary>
    Friend Const MaxSoundValue As Integer = 150

    ''' <summary>
    ''' Each band index has its own linear formula, and indexes above 5 are skipped. lstOutput must
    ''' have at least as many slots as lstInput.
    ''' </summary>
    Friend Sub CalculateNCLevels(ByVal lstInput As ObservableCollection(Of Integer), ByVal lstOutput As List(Of Double))
        'To Compute NC Levels at the Appropriate Point
        'Calculate Sound Levels on the list of Octave bands.

        'General Equation Form of : NC(n) = Slope x Lowest Octive(Input Value) - YIntercept
        For nIdx = 0 To lstInput.Count - 1
            Select Case nIdx
                Case 0
                    ' Decimal.Round without a mode rounds half to even. With 40 dB in every band
                    ' the six results are 20, 28, 35, 39, 41 and 42.
                    lstOutput(nIdx) = Convert.ToDouble(Decimal.Round(1.28 * lstInput(nIdx) - 31.6))
                Case 1
                    lstOutput(nIdx) = Convert.ToDouble(Decimal.Round(1.18 * lstInput(nIdx) - 18.9))
                Case 2
                    lstOutput(nIdx) = Convert.ToDouble(Decimal.Round(1.09 * lstInput(nIdx) - 8.5))
                Case 3
                    lstOutput(nIdx) = Convert.ToDouble(Decimal.Round(1.02 * lstInput(nIdx) - 2.2))
                Case 4
                    Dim minVal As Double = Convert.ToDouble(Decimal.Round(lstInput(nIdx) + 1))
                    ' Only bands 4 and 5 floor results below 5 to 0. Bands 0 to 3 may come out
                    ' negative.
                    If minVal < 5 Then
                        lstOutput(nIdx) = 0
                    Else
                        lstOutput(nIdx) = minVal
                    End If
                Case 5
                    Dim minVal As Double = Convert.ToDouble(Decimal.Round(0.98 * lstInput(nIdx) + 3.1))
                    If minVal < 5 Then
                        lstOutput(nIdx) = 0
                    Else
                        lstOutput(nIdx) = minVal
                    End If
            End Select
        Next
    End Sub

    Friend Sub CalculateDBALevels(ByVal lstInput As ObservableCollection(Of Integer), ByVal lstOutput As List(Of Double))
        ' These are the standard A-weighting offsets for the 125 Hz to 4 kHz octave bands, one per
        ' slot in input order, so the input must have no more than six entries. The input is the
        ' band levels in dB as entered or attenuated, not their NC equivalents. A level of 35 in
        ' slot 0 becomes 18.9.
        Dim dbaLook() As Double = {-16.1, -8.6, -3.2, 0, 1.2, 1.0}

        For nIdx = 0 To lstInput.Count - 1
            lstOutput(nIdx) = Convert.ToDouble(Decimal.Round(lstInput(nIdx) + dbaLook(nIdx), 2, MidpointRounding.AwayFromZero))
        Next
    End Sub

    Friend Function CalculateNoiseCriteria(ByVal lstLevels As List(Of Double)) As SoundResult
        Dim nMaxValue As Double
        Dim soundResult As SoundResult = New SoundResult

        ' Ties go to the lowest band, because FindIndex returns the first match. Levels {20, 28,
        ' 35, 39, 41, 42} give SoundLevel 42 at band 5.
        nMaxValue = lstLevels.OrderByDescending(Function(m) m).FirstOrDefault()
        soundResult.OctaveBand = lstLevels.FindIndex(Function(m) m = nMaxValue)
        soundResult.SoundLevel = Convert.ToDouble(Decimal.Round(nMaxValue))

        Return soundResult
    End Function

    ''' <summary>
    ''' This combines the band levels on an energy basis and returns a whole dB value.
    ''' </summary>
    Friend Function CalculateDBAResult(ByVal lstLevels As List(Of Double)) As Integer
        Dim nRetValue As Double = 0

        For Each nItem As Double In lstLevels
            ' Each level is capped at MaxSoundValue (150) before it is turned into energy.
            nItem = Math.Min(nItem, MaxSoundValue)
            nRetValue += Math.Pow(10, nItem / 10)
        Next

        If nRetValue > 0 Then
            ' This is the energy sum of the bands: 40 dB in all six bands gives 10*log10(6*10^4) =
            ' 47.78. The guard only matters for an empty list, which returns 0.
            nRetValue = 10 * Math.Log10(nRetValue)
        End If

        ' Returning a Double as Integer rounds to the nearest whole number, with halves to even,
        ' so 47.78 becomes 48.
        Return nRetValue
    End Function

    'To find the critical octavee band for room criteria
    'Display room criteria at NC contour points comparison
    Friend Function CalculateRoomCriteria(ByVal lstLevels As ObservableCollection(Of Integer)) As Integer
        Dim nResult As Integer

        ' With fewer than six levels the result stays 0, and GetRCContourPoints then picks the
        ' lowest table level.
        If lstLevels.Count > 5 Then
            ' Integer / in Visual Basic divides as Double, so the mean keeps its fraction before
            ' rounding: 40, 41 and 43 give 41.33, rounded to 41. A sum divided by 3 never ends in
            ' .5, so the midpoint mode never comes into play.
            nResult = Convert.ToInt32(Decimal.Round((lstLevels(2) + lstLevels(3) + lstLevels(4)) / 3, 0, MidpointRounding.AwayFromZero))
        End If
        Return nResult
    End Function

End Module
