''' <summary>
''' Shared helper of the product-data typed datasets (GRDDataSet, AHRI885DataSet, ToolsDataSet,
''' ProgramDataDataSet, XREFDataSet): declares the columns their code reads by name, so filters and
''' lookups work on an empty table too. A fill adds any further columns the query returns.
''' </summary>
Friend NotInheritable Class ProductDataTables

    Private Sub New()
    End Sub

    ''' <summary>Adds one column of columnType for each name.</summary>
    Friend Shared Sub AddColumns(table As DataTable, columnType As Type, ParamArray names() As String)
        For Each name As String In names
            table.Columns.Add(name, columnType)
        Next
    End Sub

End Class
