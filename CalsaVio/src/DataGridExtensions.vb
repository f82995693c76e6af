Imports System.Runtime.CompilerServices

''' <summary>
''' Finds the cell of a DataGrid row by column index.
''' </summary>
Public Module DataGridExtensions
    <Extension()>
    Public Function GetCell(ByVal grid As DataGrid, ByVal row As DataGridRow, ByVal column As Integer) As DataGridCell
        Dim content As FrameworkElement = grid.Columns(column).GetCellContent(row)
        If content Is Nothing Then
            ' A virtualized cell has no content until it is scrolled into view.
            grid.ScrollIntoView(row.Item, grid.Columns(column))
            content = grid.Columns(column).GetCellContent(row)
        End If
        Return If(content Is Nothing, Nothing, TryCast(content.Parent, DataGridCell))
    End Function
End Module
