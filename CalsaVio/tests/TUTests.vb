Imports GalaSoft.MvvmLight.Messaging

''' <summary>
''' Logic the terminal-unit jobs rest on (the view model itself holds WPF types and does not load
''' under Mono).
''' </summary>
Public Class TUTests

    ''' <summary>
    ''' A line item request is ignored unless the sender armed the processor (HandleRequest).
    ''' </summary>
    <Fact>
    Public Sub LineItemRequestIsIgnoredUntilArmed()
        Dim dt As New DataTable
        Dim count As Integer = 0
        Dim recipient As New Object
        Messenger.Default.Register(Of SaveCalcResultsMessage)(recipient, Sub(m) count += 1)
        Try
            Dim proc As New LineItemProcessor
            Dim msg As New LineItemOperationMessage("SAVE_AUTO_RESULTS_TO_SCHEDULE", "TU", New List(Of Integer)({5}), dt)
            proc.Process(msg, New Object)
            Assert.Equal(0, count)
        Finally
            Messenger.Default.Unregister(recipient)
        End Try
    End Sub

    ''' <summary>
    ''' Fan box range of the auto engine: min and max fan airflow interpolated at the downstream
    ''' pressure; below the table there is no range.
    ''' </summary>
    <Fact>
    Public Sub FanFlowRangeIsInterpolatedAtTheDownstreamPressure()
        Dim dt As New DataTable
        dt.Columns.Add("DownstreamSP", GetType(Double))
        dt.Columns.Add("MinCFM", GetType(Integer))
        dt.Columns.Add("MaxCFM", GetType(Integer))
        dt.Rows.Add(0.5, 400, 1000)
        dt.Rows.Add(0.1, 200, 1200)
        Dim interp As New DataInterpolator
        Dim result As ArrayList = interp.GetCFMsSingleInterp(0.3, dt, "DownstreamSP")
        Assert.Equal(300D, CDec(result(0)))
        Assert.Equal(1100D, CDec(result(1)))
        Assert.Null(interp.GetCFMsSingleInterp(0.05, dt, "DownstreamSP"))
    End Sub

    ''' <summary>
    ''' Sound-profile list of the TU screen (filled as the Defaults screen fills its own): the listed
    ''' copy holds one "AHRI 885" row, the first; the loaded table keeps every CFM range row, which
    ''' the discharge attenuation is looked up in.
    ''' </summary>
    <Fact>
    Public Sub SoundProfileListShowsOneRowPerStandard()
        Dim ds As New UserDataDataSet
        For Each r In {({"AHRI 885", 0, 300}), ({"AHRI 885", 301, 700}), ({"Custom", 0, 0}), ({"AHRI 885", 701, 2000})}
            Dim row As DataRow = ds.AttenuationProfiles.NewRow
            row("StandardName") = r(0)
            row("ProfileName") = r(0)
            row("MinCFM") = r(1)
            row("MaxCFM") = r(2)
            ds.AttenuationProfiles.Rows.Add(row)
        Next
        ds.AcceptChanges()

        Dim filtered As UserDataDataSet = CType(ds.Copy, UserDataDataSet)
        SoundAttenuationProfile.RemoveDuplicateStandards(filtered.AttenuationProfiles, "AHRI 885")

        Dim listed As DataView = filtered.AttenuationProfiles.DefaultView
        Assert.Equal(2, listed.Count)
        Assert.Equal("AHRI 885", listed(0)("StandardName"))
        Assert.Equal(300, CInt(listed(0)("MaxCFM")))
        Assert.Equal(3, ds.AttenuationProfiles.Select("StandardName ='AHRI 885'").Length)
    End Sub

    ''' <summary>
    ''' Calculate: the screen's assembly minimum static pressure (TUCalculator, whose ModelType the
    ''' view model sets with the model) adds the coil's air pressure drop for a single duct unit
    ''' with a coil; a series unit keeps the terminal value, as does a calculator without a type.
    ''' </summary>
    <Fact>
    Public Sub AssemblyMinPressureAddsCoilDropByModelType()
        Dim calc As New TUCalculator(Nothing)
        Assert.Equal(0.25D, calc.CalculateAssyMinDPS("0.25", 0.1D, "HOT WATER"))
        calc.ModelType = "SINGLEDUCT"
        Assert.Equal(0.35D, calc.CalculateAssyMinDPS("0.25", 0.1D, "HOT WATER"))
        calc.ModelType = "SERIES"
        Assert.Equal(0.25D, calc.CalculateAssyMinDPS("0.25", 0.1D, "HOT WATER"))
    End Sub

End Class
