Imports System.Data.OleDb

''' <summary>
''' Base of the table adapters of the product-data datasets: each fill opens the program database
''' through OLE DB, runs one SELECT whose values go in as "?" parameters, and fills the typed table.
''' </summary>
Public MustInherit Class TableAdapterBase
    Inherits System.ComponentModel.Component

    Private ReadOnly _ConnectionString As String

    Protected Sub New()
        Me.New(My.Settings.ProgramDataConnectionString)
    End Sub

    Protected Sub New(connectionString As String)
        _ConnectionString = connectionString
        ClearBeforeFill = True
    End Sub

    Public Property ClearBeforeFill As Boolean

    ''' <summary>
    ''' Runs sSQL with the values as positional parameters and fills the table with what it returns.
    ''' </summary>
    Protected Function FillBySql(table As DataTable, sSQL As String, ParamArray values() As Object) As Integer
        Using cn As New OleDbConnection(_ConnectionString)
            Using cmd As New OleDbCommand(sSQL, cn)
                For Each value As Object In values
                    cmd.Parameters.AddWithValue("?", If(value, DBNull.Value))
                Next
                Using da As New OleDbDataAdapter(cmd)
                    If ClearBeforeFill Then table.Clear()
                    Return da.Fill(table)
                End Using
            End Using
        End Using
    End Function

End Class
