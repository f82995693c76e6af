' Logic of the grilles and diffusers screen that runs outside GRDPerformanceViewModel (the view
' model holds WPF objects and cannot load under Mono).
Public Class GRDScreenTests

    Private Shared Function ParamsTable() As GRDDataSet.GRDParametersDataTable
        Dim t As New GRDDataSet.GRDParametersDataTable()
        For Each size In {"0806", "1208"}
            Dim r As DataRow = t.NewRow()
            r("TableName") = "PERF_GR"
            r("OBDamper") = False
            r("DuctSize") = size
            r("AK") = If(size = "1208", 0.6, 0.3)
            t.Rows.Add(r)
        Next
        Return t
    End Function

    ' The inputs as DoCalculations fills them for a standard grille.
    Private Shared Function Inputs(sDuctSize As String) As GRDCalculationInputs
        Dim inp As New GRDCalculationInputs()
        inp.ParamsTable = ParamsTable()
        inp.PerformanceTableName = "PERF_GR"
        inp.ModelType = "STANDARD"
        inp.ModelCode = "10"
        inp.OBDamper = "False"
        inp.DuctSize = sDuctSize
        inp.SearchInletDiameter = ""
        inp.FaceSize = ""
        inp.DeflAngleCore = ""
        inp.CorePattern = ""
        Return inp
    End Function

    <Fact>
    Public Sub CalculateTakesTheParameterRowOfTheChosenDuctSize()
        Dim rows As DataTable = ComplexQueryFiller.SelectGRDParams(Inputs("1208"))
        Assert.Equal(1, rows.Rows.Count)
        Assert.Equal(0.6, CDbl(rows.Rows(0)("AK")))
    End Sub

    ' A MOD CORE core that is not square takes the row of its own width and height.
    <Fact>
    Public Sub ModCoreTakesTheRowOfItsWidthAndHeight()
        Dim inp As GRDCalculationInputs = Inputs("")
        inp.ParamsTable = New GRDDataSet.GRDParametersDataTable()
        For Each wh In {New Object() {"24", "12", 0.6}, New Object() {"12", "24", 0.3}}
            Dim r As DataRow = inp.ParamsTable.NewRow()
            r("TableName") = "PERF_GR" : r("OBDamper") = False
            r("Width") = wh(0) : r("Height") = wh(1) : r("AK") = wh(2)
            inp.ParamsTable.Rows.Add(r)
        Next
        inp.ModelType = "MOD CORE"
        inp.Width = "24" : inp.Height = "12"

        Dim rows As DataTable = ComplexQueryFiller.SelectGRDParams(inp)

        Assert.Equal(1, rows.Rows.Count)
        Assert.Equal(0.6, CDbl(rows.Rows(0)("AK")))
    End Sub

    <Fact>
    Public Sub DuctSizeWithoutItsOwnRowFallsBackToTheTablesRows()
        Dim rows As DataTable = ComplexQueryFiller.SelectGRDParams(Inputs("2424"))
        ' More than one row: DoCalculations then reads no core area, velocity or NC parameters.
        Assert.Equal(2, rows.Rows.Count)
    End Sub

    <Fact>
    Public Sub ADPIUsesTheInstallationChosenByItsDescription()
        Dim t As New GRDDataSet.ADPIParametersDataTable()
        For Each inst In {New Object() {1, "CEILING", 95.0, 85.0}, New Object() {2, "SIDEWALL", 90.0, 80.0}}
            Dim r As DataRow = t.NewRow()
            r("ADPIType") = "1" : r("Mode") = "Heating"
            r("InstallationID") = inst(0) : r("InstallDesc") = inst(1)
            r("Load") = 10.0 : r("TLMin") = 1.0 : r("TLBest") = 2.0 : r("TLMax") = 3.0
            r("ADPIMax") = inst(2) : r("ADPIMin") = inst(3)
            t.Rows.Add(r)
        Next
        ' The installation combo lists these rows and hands on the InstallDesc of the one chosen.
        Dim installs As DataTable = Globals.FilterAndCopyToTable(t, "InstallationID,InstallDesc", "[ADPIType] = '1' AND [Mode] = 'Heating'", "", True)
        Assert.Equal(2, installs.Rows.Count)
        Dim sChosen As String = installs.Select("[InstallationID] = 2")(0)("InstallDesc")

        Dim inp As New GRDCalculationInputs()
        inp.dCharLen1 = 10 : inp.dCeilHeight = 9 : inp.dHeatLoad = 10
        Dim calc As New ADPICalculator(t, "1", sChosen, inp)
        Dim throws As New GRDThrowCalculator()
        throws.Throw1_50 = 20
        calc.CalculateADPI(throws, 400, True, False)

        Assert.Equal(2.0, calc.TLRatio1)
        Assert.Equal(90.0, calc.ADPIHeat1)
    End Sub

End Class
