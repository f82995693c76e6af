' Typed-table base of the product-data typed datasets (TUDataDataSet, ModelsDataset,
' ScheduleFieldsDataset, ConfigstringDataSet, GRDDataSet, AHRI885DataSet, ToolsDataSet,
' ProgramDataDataSet, XREFDataSet): each table declares the columns the code reads by name, so
' filters and lookups work on an empty table too; a fill adds any further columns the query returns.
Imports System.Reflection

''' <summary>
''' Typed table of the product-data datasets whose rows are TRow. The columns are given as "Name:Type" pairs, where Type is
''' S (String), I (Integer), D (Double) or B (Boolean).
''' </summary>
Public MustInherit Class ProgramDataTable(Of TRow As DataRow)
    Inherits TypedTableBase(Of TRow)

    ''' <summary>A table that declares no columns (a fill adds them all).</summary>
    Protected Sub New(name As String)
        TableName = name
    End Sub

    Protected Sub New(name As String, columnList As String)
        TableName = name
        For Each spec As String In columnList.Split(","c)
            Dim parts() As String = spec.Split(":"c)
            Columns.Add(parts(0).Trim(), ColumnType(parts(1).Trim()))
        Next
    End Sub

    Private Shared Function ColumnType(code As String) As Type
        Select Case code
            Case "I" : Return GetType(Integer)
            Case "D" : Return GetType(Double)
            Case "B" : Return GetType(Boolean)
            Case Else : Return GetType(String)
        End Select
    End Function

    Public ReadOnly Property Count As Integer
        Get
            Return Rows.Count
        End Get
    End Property

    Protected Overrides Function GetRowType() As Type
        Return GetType(TRow)
    End Function

    Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
        Return CType(Activator.CreateInstance(GetType(TRow), BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public,
                                              Nothing, New Object() {builder}, Nothing), DataRow)
    End Function
End Class
