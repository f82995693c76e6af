' Provides debug output helpers and exports a DataSet to a new Excel workbook through COM interop,
' with one worksheet per table. ExportToExcel writes an optional job-name line, a header row of
' column names and one row per DataRow. It then calls BorderAround to give the header a thick
' border and the data a thin grid. On failure, a still-hidden Excel instance is quit and the error
' rethrown. In every case, ReleaseObject releases the sheet, workbook and application references.
Imports System
Imports System.Data
Imports System.Text
Imports SpreadsheetGear


Public Class DebugHelper

    ''' <summary>
    ''' Builds one "Name=value; " pair per column of the row's table and traces the result, prefixed
    ''' by sDesc; values pass through SafeGet with an empty-string default.
    ''' </summary>
    Public Shared Sub PrintDataRow(ByVal dr As DataRow, ByVal sDesc As String)
        Dim sb As New System.Text.StringBuilder
        sb.Length = 0
        For Each col As DataColumn In dr.Table.Columns
            sb.Append(col.ColumnName & "=" & SafeGet(dr(col.ColumnName), "") & "; ")
        Next
        ProgramTracer.TraceOut(sDesc & " " & sb.ToString)
    End Sub


    Public Shared Sub LogChange(ByVal sPropName As String, ByVal oValue As Object)
        Console.WriteLine("Property {0}: new value = {1}", sPropName, oValue)
    End Sub

    Public Shared Sub PrintPropertyValue(ByVal prop As String, ByVal value As String)

    End Sub

End Class

Public Class ExcelExportHelper
    Public Shared Sub ExportToExcel(ByVal ds As DataSet)
        Dim XcelApp As New Microsoft.Office.Interop.Excel.Application
        Dim XcelBook As Microsoft.Office.Interop.Excel.Workbook
        Dim XcelSheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim TitleRowIndex As Integer = 0
        Dim HeaderRowIndex As Integer = 0
        Dim LastDataRowIndex As Integer = 0

        Try
        XcelBook = XcelApp.Workbooks.Add
        XcelSheet = XcelBook.ActiveSheet
        ' The first table reuses the workbook's active sheet; each later table gets a sheet added
        ' after the current one, which becomes active so the XcelApp.Cells writes below land on
        ' it.
        For i As Integer = 0 To ds.Tables.Count - 1
            Dim dt As DataTable = ds.Tables(i)
            Dim col As Integer = 1
            Dim row As Integer = 1
            If i > 0 Then
                XcelBook.Worksheets.Add(, XcelSheet)
                XcelSheet = XcelBook.ActiveSheet
            End If

            ' Every "dt" in the table name is removed, so "dtWalls" names the sheet "Walls".
            XcelSheet.Name = ds.Tables(i).TableName.Replace("dt", "")

            ' With a project name, row 1 holds the job line, row 2 stays blank and column headers
            ' go in row 3; otherwise headers start in row 1.
            If gCurrentProject.Name.Length > 0 Then
                XcelApp.Cells(1, 1) = "Job Name: " & gCurrentProject.Name
                row = 3
                TitleRowIndex = 3
            Else
                row = 1
                TitleRowIndex = 1
            End If

            For Each colheader As DataColumn In dt.Columns
                XcelApp.Cells(row, col) = colheader.ColumnName
                col += 1
            Next

            ' With headers in row 3 and two data rows, HeaderRowIndex is 4 and LastDataRowIndex
            ' ends at 5, so DataRange covers rows 4 to 5 and TitleRange covers row 3.
            HeaderRowIndex = row + 1
            For Each dr As DataRow In dt.Rows
                col = 1
                row += 1
                For Each dc As DataColumn In dt.Columns
                    XcelApp.Cells(row, col) = dr(dc.ColumnName)
                    col += 1
                Next
            Next

            LastDataRowIndex = row

            Dim TitleRange As Microsoft.Office.Interop.Excel.Range = XcelApp.Range(XcelApp.Cells(TitleRowIndex, 1), XcelApp.Cells(TitleRowIndex, dt.Columns.Count))
            Dim DataRange As Microsoft.Office.Interop.Excel.Range = XcelApp.Range(XcelApp.Cells(HeaderRowIndex, 1), XcelApp.Cells(LastDataRowIndex, dt.Columns.Count))

            BorderAround(DataRange, Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin)
            BorderAround(TitleRange, Microsoft.Office.Interop.Excel.XlBorderWeight.xlThick)

            TitleRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
            DataRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
            TitleRange.Font.Bold = True

            XcelSheet.Columns.AutoFit()

            ' Excel becomes visible after the first sheet is filled; the Catch block depends on
            ' this flag.
            XcelApp.Visible = True
        Next

        Catch
            ' A visible Excel is left open for the user, while a hidden one is quit without
            ' prompts before the exception is rethrown.
            If Not XcelApp.Visible Then
                XcelApp.DisplayAlerts = False
                XcelApp.Quit()
            End If
            Throw
        Finally
        ReleaseObject(XcelSheet)
        ReleaseObject(XcelBook)
        ReleaseObject(XcelApp)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the weight to all borders of the range, then makes the outer edges and inner grid
    ''' lines continuous, so every cell is outlined.
    ''' </summary>
    Public Shared Sub BorderAround(ByVal range As Microsoft.Office.Interop.Excel.Range, ByVal weight As Microsoft.Office.Interop.Excel.XlBorderWeight)
        Dim borders As Microsoft.Office.Interop.Excel.Borders = range.Borders
        range.Borders.Weight = weight
        borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideVertical).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideHorizontal).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
    End Sub

    ''' <summary>
    ''' Exceptions from the release are swallowed so the remaining releases in ExportToExcel's
    ''' Finally still run; a garbage collection follows each call.
    ''' </summary>
    Private Shared Sub ReleaseObject(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

End Class
