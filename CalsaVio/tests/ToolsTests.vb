Public Class ToolsTests

    ' Sound plotter, NC plot: the dB(A) result is the energy sum of the A-weighted entered levels.
    ' 65/55/45/40/35/30 dB give 52 dB(A), not the dB(A) of the NC-converted levels.
    <Fact>
    Public Sub SoundPlotDbaComesFromTheEnteredLevels()
        Dim levels As New ObservableCollection(Of Integer)({65, 55, 45, 40, 35, 30})
        Dim weighted As New List(Of Double)({0, 0, 0, 0, 0, 0})
        SoundPlotCalculations.CalculateDBALevels(levels, weighted)
        Assert.Equal(48.9, weighted(0), 2)
        Assert.Equal(31.0, weighted(5), 2)
        Assert.Equal(52, SoundPlotCalculations.CalculateDBAResult(weighted))
    End Sub

    ' Sound plotter, NC plot: 40 dB in every band converts to NC band values 20..42 and rates
    ' NC 42 in the 4 kHz band.
    <Fact>
    Public Sub SoundPlotNcRatingIsTheHighestNcBand()
        Dim levels As New ObservableCollection(Of Integer)({40, 40, 40, 40, 40, 40})
        Dim nc As New List(Of Double)({0, 0, 0, 0, 0, 0})
        SoundPlotCalculations.CalculateNCLevels(levels, nc)
        Assert.Equal({20.0, 28.0, 35.0, 39.0, 41.0, 42.0}, nc)
        Dim result As SoundResult = SoundPlotCalculations.CalculateNoiseCriteria(nc)
        Assert.Equal(42.0, result.SoundLevel)
        Assert.Equal(5, result.OctaveBand)
    End Sub

    ' Sound plotter, RC plot: the RC level is the rounded mean of the 500, 1000 and 2000 Hz bands.
    <Fact>
    Public Sub SoundPlotRcLevelIsTheMeanOfTheMiddleBands()
        Dim levels As New ObservableCollection(Of Integer)({55, 50, 40, 41, 43, 35})
        Assert.Equal(41, SoundPlotCalculations.CalculateRoomCriteria(levels))
        Assert.Equal(0, SoundPlotCalculations.CalculateRoomCriteria(New ObservableCollection(Of Integer)({40, 40, 40})))
    End Sub

End Class
