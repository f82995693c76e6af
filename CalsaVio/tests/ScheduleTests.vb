Imports GalaSoft.MvvmLight.Messaging

''' <summary>
''' Rules of the schedule screen that run without WPF: view validity against the master
''' tables, empty-column removal, the results column order, the field metadata lookups, and the
''' line-item processor the schedule's requests go to.
''' </summary>
Public Class ScheduleTests

    Private Shared Function ViewRow(sType As String, sFieldList As String) As DataRow
        Dim dt As New DataTable
        dt.Columns.Add("ID", GetType(Integer))
        dt.Columns.Add("ScheduleType", GetType(String))
        dt.Columns.Add("ScheduleName", GetType(String))
        dt.Columns.Add("FieldList", GetType(String))
        dt.Columns.Add("UserDefined", GetType(Boolean))
        Return dt.Rows.Add(1, sType, "My View", sFieldList, True)
    End Function

    Private Shared Function MetaDataTable() As DataTable
        Dim dt As New DataTable("ScheduleFields")
        For Each sCol As String In "FieldName,FieldLabel,FieldDescription,DataType,StringFormatImperial,StringFormatMetric,UoMIMperial,UoMMetric,UoMLabelImperial,UoMLabelMetric,ImperialToMetricFormula,DashThreshold,DashOutput,TooltipText,ScheduleType,GroupID".Split(","c)
            dt.Columns.Add(sCol, If(sCol = "DashThreshold", GetType(Double), If(sCol = "GroupID", GetType(Integer), GetType(String))))
        Next
        dt.Rows.Add("MaxAirflow", "Max CFM", "Maximum airflow", "NUMBER", "0", "0", "cfm", "l/s", "(cfm)", "(l/s)", "[v]*0.4719", 0, "-", "tip", "TU", 1)
        dt.Rows.Add("Tag", "Tag", "Tag name", "STRING", "", "", "", "", "", "", "", 0, "", "", Nothing, 1)
        Return dt
    End Function

    ' A user view is kept (and shown) only when every field is a column of its master
    ' table; GRD and SL tables must get their columns, or every GRD/SL view would be deleted.
    <Fact>
    Public Sub ViewFieldListIsCheckedAgainstTheMasterTable()
        Assert.True(ScheduleRules.IsValidScheduleFormat("TU", ViewRow("TU", "ID, DeleteFlag ,LineNumber,Tag")))
        Assert.True(ScheduleRules.IsValidScheduleFormat("GRD", ViewRow("GRD", "ID,DeleteFlag,LineNumber,Tag")))
        Assert.True(ScheduleRules.IsValidScheduleFormat("SL", ViewRow("SL", "ID,DeleteFlag,LineNumber,Tag")))
        Assert.False(ScheduleRules.IsValidScheduleFormat("GRD", ViewRow("GRD", "ID,NoSuchField")))
        Assert.False(ScheduleRules.IsValidScheduleFormat("SL", ViewRow("SL", "")))
    End Sub

    ' String columns empty in every row are dropped before display; others stay.
    <Fact>
    Public Sub ColumnsWithoutDataAreRemoved()
        Dim ds As New DataSet
        Dim dt As DataTable = ds.Tables.Add("TU")
        dt.Columns.Add("ID", GetType(Integer))
        dt.Columns.Add("Tag", GetType(String))
        dt.Columns.Add("Blank", GetType(String))
        dt.Columns.Add("DeleteFlag", GetType(Boolean))
        dt.Rows.Add(1, "A-1", "", DBNull.Value)
        dt.Rows.Add(2, " ", DBNull.Value, False)

        ScheduleRules.RemoveColumnsWithoutData(ds)

        Assert.Equal(New String() {"ID", "Tag", "DeleteFlag"}, dt.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToArray())
    End Sub

    ' The results are shown with the view's fields first, in its order; names the results
    ' lack are skipped.
    <Fact>
    Public Sub ResultsColumnsFollowTheViewOrder()
        Dim dt As New DataTable
        For Each s As String In {"A", "B", "C", "D"}
            dt.Columns.Add(s)
        Next

        ScheduleRules.SetColumnsOrder_Improved(dt, {"C", "X", "A"})

        Assert.Equal(New String() {"C", "A", "B", "D"}, dt.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToArray())
    End Sub

    ' Column labels come from the type's row or a row for every type; an unknown field
    ' leaves nothing of an earlier lookup behind.
    <Fact>
    Public Sub FieldMetaDataIsLookedUpPerScheduleType()
        Dim meta As New ScheduleFieldMetaData(MetaDataTable())

        meta.GetMetaData("MaxAirflow", "TU")
        Assert.Equal("Max CFM", meta.FieldLabel)
        Assert.Equal("(l/s)", meta.UoMLabelMetric)

        meta.GetMetaData("Tag", "SL")
        Assert.Equal("Tag", meta.FieldLabel)

        meta.GetMetaData("MaxAirflow", "GRD")
        Assert.Equal("", meta.FieldLabel)

        ' The type's own row wins over the row for every type, whichever the table holds first.
        Dim dt As DataTable = MetaDataTable()
        dt.Rows.Add("Tag", "TU Tag", "Tag name", "STRING", "", "", "", "", "", "", "", 0, "", "", "TU", 1)
        meta = New ScheduleFieldMetaData(dt)
        meta.GetMetaData("Tag", "TU")
        Assert.Equal("TU Tag", meta.FieldLabel)
    End Sub

    ' Manage Views lists descriptions and stores field names.
    <Fact>
    Public Sub ManageViewsMapsDescriptionsBackToFieldNames()
        Dim meta As New ScheduleFieldMetaData(MetaDataTable())

        meta.GetMetaDataByColumn("TU", "FieldDescription", "Maximum airflow")

        Assert.Equal("MaxAirflow", meta.FieldName)
    End Sub

    ' Saving the checked auto results reaches the selection screens as SaveCalcResultsMessage
    ' for the terminal family, with the results table.
    <Fact>
    Public Sub SavingAutoResultsIsPassedOnToTheSelectionScreen()
        Dim received As SaveCalcResultsMessage = Nothing
        Dim recipient As New Object
        Messenger.Default.Register(Of SaveCalcResultsMessage)(recipient, Sub(m) received = m, True)
        Try
            Dim dtResults As New DataTable
            dtResults.Columns.Add("ID", GetType(Integer))
            dtResults.Rows.Add(4)
            dtResults.Rows.Add(9)
            Dim processor As New LineItemProcessor
            processor.HandleRequest = True

            processor.Process(New LineItemOperationMessage("SAVE_AUTO_RESULTS_TO_SCHEDULE", "TU", New List(Of Integer) From {4, 9}, dtResults), New Object)

            Assert.NotNull(received)
            Assert.Equal(CInt(FamilyTypes.TU), received.ScheduleTab)
            Assert.Same(dtResults, received.dtResults)
            Assert.False(processor.HandleRequest)
        Finally
            Messenger.Default.Unregister(recipient)
        End Try
    End Sub

    ' A request whose saving throws does not leave the processor busy: the next one is handled.
    <Fact>
    Public Sub LineItemRequestIsHandledAfterAnEarlierOneFailed()
        Dim count As Integer = 0
        Dim recipient As New Object
        Messenger.Default.Register(Of SaveCalcResultsMessage)(recipient,
            Sub(m)
                count += 1
                If count = 1 Then Throw New InvalidOperationException("save failed")
            End Sub, True)
        Try
            Dim dtResults As New DataTable
            dtResults.Columns.Add("ID", GetType(Integer))
            dtResults.Rows.Add(4)
            dtResults.Rows.Add(9)
            Dim msg As New LineItemOperationMessage("SAVE_AUTO_RESULTS_TO_SCHEDULE", "TU", New List(Of Integer) From {4, 9}, dtResults)
            Dim processor As New LineItemProcessor

            processor.HandleRequest = True
            Assert.ThrowsAny(Of Exception)(Sub() processor.Process(msg, New Object))
            processor.HandleRequest = True
            processor.Process(msg, New Object)

            Assert.Equal(2, count)
        Finally
            Messenger.Default.Unregister(recipient)
        End Try
    End Sub

End Class
