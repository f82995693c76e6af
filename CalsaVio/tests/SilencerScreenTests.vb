''' <summary>
''' The silencer screen's jobs through the logic classes its view model calls (the view model
''' itself holds WPF panels and views and cannot load under Mono).
''' </summary>
Public Class SilencerScreenTests

    Private Shared Function SilencerData() As GRDDataSet
        Dim ds As New GRDDataSet
        ' Model, Flow, Length, Capacity
        For Each r In {New Object() {"SR", "Forward", 36, 1}, New Object() {"SR", "Reverse", 36, 1},
                       New Object() {"SR", "Forward", 36, 2}, New Object() {"SR", "Forward", 60, 1},
                       New Object() {"SX", "Forward", 36, 1}}
            Dim il As DataRow = ds.Tables("SL_InsertionLoss").NewRow
            il("Model") = r(0) : il("Flow") = r(1) : il("Length") = r(2) : il("Capacity") = r(3) : il("Velocity") = 500
            ds.Tables("SL_InsertionLoss").Rows.Add(il)
            If r(1) = "Forward" Then
                Dim sp As DataRow = ds.Tables("SL_StaticPressure").NewRow
                sp("Model") = r(0) : sp("Length") = r(2) : sp("Capacity") = r(3) : sp("Vel1Inch") = 1000 * r(3)
                ds.Tables("SL_StaticPressure").Rows.Add(sp)
                Dim sn As DataRow = ds.Tables("SL_SelfNoise").NewRow
                sn("Model") = r(0) : sn("Capacity") = r(3) : sn("Velocity") = 500
                ds.Tables("SL_SelfNoise").Rows.Add(sn)
            End If
        Next
        Return ds
    End Function

    ' The silencer panel formats and validates the fields listed for the chosen model only.
    <Fact>
    Public Sub ChosenModelFormatsItsListedFieldsOnly()
        Dim formats As DataTable = New ProgramDataDataSet().Tables("FieldFormats")
        For Each f In {New String() {"Width", "SR"}, New String() {"Height", "SR"}, New String() {"Width", "SX"}}
            Dim dr As DataRow = formats.NewRow
            dr("Property") = f(0) : dr("ModelCode") = f(1)
            formats.Rows.Add(dr)
        Next
        Assert.Equal({"WIDTH", "HEIGHT"}, InputFieldFormatter.GetFormattedFieldsForModel(formats, "SR"))
    End Sub

    ' "Selection": the tables handed to the calculator hold the chosen capacity, length and
    ' flow direction only; exactly one static-pressure row, so its Vel1Inch is used.
    <Fact>
    Public Sub SelectionQueriesTheChosenCapacityOnly()
        Dim ds As GRDDataSet = SilencerData()
        Dim dLength As Double = Math.Max(24, 36)

        Dim il As DataTable = ComplexQueryFiller.SelectInsertionLossParameters(ds.Tables("SL_InsertionLoss"), "SR", dLength, "Forward", 1)
        Dim sp As DataTable = ComplexQueryFiller.SelectStaticPressureParameters(ds.Tables("SL_StaticPressure"), "SR", dLength, 1)
        Dim sn As DataTable = ComplexQueryFiller.SelectSelfNoiseParameters(ds.Tables("SL_SelfNoise"), "SR", 1)

        Assert.Equal(1, il.Rows.Count)
        Assert.Equal("Forward", il.Rows(0)("Flow"))
        Assert.Equal(1, sp.Rows.Count)
        Assert.Equal(1000.0, sp.Rows(0)("Vel1Inch"))
        Assert.Equal(sn.Rows.Count, sn.Select("[Capacity] = 1").Length)
    End Sub

    ' "Auto": capacity 0 hands every capacity of the model, length and flow to the
    ' calculator, which then tries each in turn.
    <Fact>
    Public Sub AutoQueriesEveryCapacity()
        Dim ds As GRDDataSet = SilencerData()

        Dim il As DataTable = ComplexQueryFiller.SelectInsertionLossParameters(ds.Tables("SL_InsertionLoss"), "SR", 36.0, "Forward", 0)
        Dim sp As DataTable = ComplexQueryFiller.SelectStaticPressureParameters(ds.Tables("SL_StaticPressure"), "SR", 36.0, 0)

        Assert.Equal(2, il.Rows.Count)
        Assert.Equal(1, il.Select("[Capacity] = 2").Length)
        Assert.Equal(2, sp.Rows.Count)
    End Sub

End Class
