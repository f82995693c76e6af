''' <summary>
''' Looks up field-format rows in a DataTable by its Property and ModelCode columns, building
''' DataTable.Select filter strings with quotes escaped. With a model code, matches need both
''' columns; without one, only Property is used. Any failure yields an empty result instead of an
''' exception.
''' </summary>
Public Class InputFieldFormatter
    ''' <summary>
    ''' Doubles single quotes so a value can sit inside a quoted filter literal: a'b becomes a''b.
    ''' Nothing becomes "".
    ''' </summary>
    Private Shared Function EscapeFilterValue(value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' An empty model code selects by Property alone. A failing Select, such as one on a missing
    ''' column, returns the empty array.
    ''' </summary>
    Public Shared Function GetFieldFormatRow(dt As DataTable, sProperty As String, Optional sModelCode As String = "") As DataRow()
        Dim formatRows() As DataRow = Nothing
        formatRows = {}
        Dim selectModel = String.Format("[Property] = '{0}' AND [ModelCode] = '{1}'", EscapeFilterValue(sProperty), EscapeFilterValue(sModelCode))
        Dim selectAll = String.Format("[Property] = '{0}'", EscapeFilterValue(sProperty))
        Try
            If sModelCode <> String.Empty Then
                formatRows = dt.Select(selectModel)
            Else
                formatRows = dt.Select(selectAll)
            End If

        Catch ex As Exception
        End Try

        Return formatRows
    End Function

    ''' <summary>
    ''' Same filter choice, but the matches are copied into a new table through
    ''' Globals.FilterAndCopyToTable. On failure the empty table created above is returned.
    ''' </summary>
    Public Shared Function GetFormatFieldsTableForModel(dt As DataTable, sProperty As String, Optional sModelCode As String = "") As DataTable
        Dim formatTable As New DataTable
        Dim selectModel = String.Format("[Property] = '{0}' AND [ModelCode] = '{1}'", EscapeFilterValue(sProperty), EscapeFilterValue(sModelCode))
        Dim selectAll = String.Format("[Property] = '{0}'", EscapeFilterValue(sProperty))
        Try
            If sModelCode <> String.Empty Then
                formatTable = Globals.FilterAndCopyToTable(dt, "", selectModel, "", False)
            Else
                formatTable = Globals.FilterAndCopyToTable(dt, "", selectAll, "", False)
            End If

        Catch ex As Exception

        End Try

        Return formatTable
    End Function
    Public Shared Function GetFormattedFieldsForModel(dt As DataTable, sModelCode As String) As List(Of String)
        Dim fields As New List(Of String)
        Dim tableRows() As DataRow = Nothing
        tableRows = {}
        Try
            tableRows = dt.Select("[ModelCode] = '" & EscapeFilterValue(sModelCode) & "'")
            If tableRows.Length > 0 Then
                Dim propertyName As String
                For Each row As DataRow In tableRows
                    propertyName = Globals.SafeGet(row.Item("Property"), "")
                    ' Names are upper-cased before the duplicate check, so "width" and "Width"
                    ' count once; the list keeps upper-case names in first-seen order.
                    If propertyName <> String.Empty AndAlso fields.Contains(propertyName.ToUpper()) = False Then
                        fields.Add(propertyName.ToUpper)
                    End If
                Next
            End If
        Catch ex As Exception
        End Try

        Return fields
    End Function

End Class
