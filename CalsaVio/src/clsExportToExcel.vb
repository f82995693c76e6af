' Writes each table of a DataSet to its own worksheet in a new Excel workbook through COM interop,
' then leaves Excel visible for the user. For every table it places a fixed product logo and an
' optional user logo, then two project-header rows, a bold column-header row and the data rows. It
' then borders, centres and auto-fits them. Row positions pass through each helper, which takes
' the current row and returns the next free one. Failures are logged and handed to Globals, and
' Excel is quit only if it was never shown.
Imports System
Imports System.Data
Imports system.Data.SqlClient
Imports Microsoft.Office.Interop
Imports SpreadsheetGear

Public Class clsExportToExcel

    ''' <summary>
    ''' Holds the enum member's name as text, so it starts as "OK".
    ''' </summary>
    Private strReturnMsg As String = ReturnCodes.OK.ToString

    Public Sub DatasetToExcel(ByVal ds As System.Data.DataSet)
        Dim _excel As New Microsoft.Office.Interop.Excel.Application
        Dim wBook As Microsoft.Office.Interop.Excel.Workbook
        Dim wSheet As Microsoft.Office.Interop.Excel.Worksheet

        Dim iGRDHeaderRow As Integer = 0
        Dim iDataStartRow As Integer = 0
        Dim iGRDMinorFooterRow As Integer = 0

        wBook = _excel.Workbooks.Add()
        wSheet = wBook.ActiveSheet()

        Try

            ' The row and column counters restart at 1 for each table, so every sheet gets the
            ' same layout.
            For iTable As Integer = 0 To ds.Tables.Count - 1
                Dim dt As DataTable = ds.Tables(iTable)

                Dim iStartCol As Integer = 1
                Dim iRowIndex As Integer = 1

                ' The first table reuses the new workbook's active sheet. Each later table adds a
                ' sheet after the current one, and that sheet becomes active, so sheets follow
                ' table order.
                If iTable > 0 Then
                    wBook.Worksheets.Add(, wSheet)
                    wSheet = wBook.ActiveSheet
                End If

                wSheet.Name = ds.Tables(iTable).TableName
                Dim Where() As Integer = {1, 1} ' Column, Row

                ' Both logos are placed from the same starting row so they sit side by side. If
                ' the user logo exists, its returned row replaces the product logo's. If either
                ' insert throws, iRowIndex keeps its earlier value.
                Dim iWhereStartRow As Integer = iRowIndex
                Try
                    iRowIndex = InsertLogo(_excel, wSheet, Globals.gProductImagesDirectory + "\DravatraAirLogo.jpg", Where, iRowIndex)
                Catch ex As Exception
                    ProgramTracer.TraceOut("DatasetToExcel InsertLogo" + Globals.gProductImagesDirectory + "\DravatraAirLogo.jpg")
                    Globals.HandleException(ex, False, True, "DatasetToExcel InsertLogo:  " + ex.Message)
                End Try

                Try
                    If Globals.gUserLogoPath.Length > 0 Then
                        ' Where holds left and top in points, so the user logo sits 300 points
                        ' from the sheet's left edge.
                        Where(0) = 300  ' Column
                        Where(1) = 1   ' Row
                        iRowIndex = InsertLogo(_excel, wSheet, Globals.gUserLogoPath, Where, iWhereStartRow)
                    End If
                Catch ex As Exception
                    ProgramTracer.TraceOut("DatasetToExcel InsertUserLogo")
                    Globals.HandleException(ex, False, True, "DatasetToExcel InsertUserLogo:  " + ex.Message)
                End Try


                ' insert the project header
                iRowIndex = CreateProjectHeaderInfo(_excel, iRowIndex)

                iGRDHeaderRow = iRowIndex

                ' create Column Headers
                For Each item As DataColumn In dt.Columns
                    ' _excel.Cells addresses the active sheet, which is wSheet after the sheet
                    ' switch above.
                    _excel.Cells(iRowIndex, iStartCol) = item.ColumnName
                    iStartCol += 1
                Next

                ' start adding data
                iDataStartRow = iRowIndex + 1

                ' With no rows, iRowIndex stays on the header row. The data range below then runs
                ' from the row under the header back up to the header itself.
                For Each dr As DataRow In dt.Rows
                    iStartCol = 1
                    iRowIndex += 1
                    For Each item As DataColumn In dt.Columns

                        ' Each row fills columns left to right from 1, looking values up by column
                        ' name.
                        _excel.Cells(iRowIndex, iStartCol) = dr.Item(item.ColumnName)
                        iStartCol += 1
                    Next
                Next

                iGRDMinorFooterRow = iRowIndex
                Dim rHead As Microsoft.Office.Interop.Excel.Range
                Dim rFoot As Microsoft.Office.Interop.Excel.Range
                ' Example: with no logo files, the project header writes rows 1 and 2 and returns
                ' 6. Column names go in row 6, and three data rows fill rows 7–9. rHead is then
                ' row 6 and rFoot rows 7–9, both across dt.Columns.Count columns.
                rHead = _excel.Range(_excel.Cells(iGRDHeaderRow, 1), _excel.Cells(iGRDHeaderRow, dt.Columns.Count))
                rFoot = _excel.Range(_excel.Cells(iDataStartRow, 1), _excel.Cells(iGRDMinorFooterRow, dt.Columns.Count))
                BorderAround(rFoot, Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin)
                BorderAround(rHead, Microsoft.Office.Interop.Excel.XlBorderWeight.xlThick)
                rHead.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                rFoot.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                rHead.Font.Bold = True 'turn bold on.

                wSheet.Columns.AutoFit()
                ' Excel is shown inside the loop, so a failure on a later table leaves it open and
                ' the catch below does not quit it.
                _excel.Visible = True
            Next

        Catch ex As Exception
            ProgramTracer.TraceOut("clsExportToExcel:  " + ex.Message)
            Globals.HandleException(ex, False, True, "clsExportToExcel")
            If Not _excel.Visible Then
                _excel.DisplayAlerts = False
                _excel.Quit()
            End If
        End Try

        ' Releases the references innermost first. Excel stays open for the user once shown.
        ReleaseObject(wSheet)
        ReleaseObject(wBook)
        ReleaseObject(_excel)


    End Sub

    ''' <summary>
    ''' Writes the project name and created date in column 3 of two rows on the active sheet. It
    ''' returns the row four past the second, leaving three blank rows, so starting from row 1 it
    ''' returns 6.
    ''' </summary>
    Private Function CreateProjectHeaderInfo(ByVal _excel As Microsoft.Office.Interop.Excel.Application, ByVal iRowIndex As Integer) As Integer

        _excel.Cells(iRowIndex, 1) = "Project Name:"
        _excel.Cells(iRowIndex, 3) = Globals.gCurrentProject.Name
        iRowIndex += 1
        _excel.Cells(iRowIndex, 1) = "Date Created:"
        _excel.Cells(iRowIndex, 3) = Globals.gCurrentProject.CreatedDate
        iRowIndex += 4

        Return iRowIndex

    End Function

    ''' <summary>
    ''' Places the picture at its own size with its top-left corner at where (left, top in points)
    ''' and returns the first row below it, counted from iRowIndex. A missing file adds nothing and
    ''' returns iRowIndex.
    ''' </summary>
    Private Function InsertLogo(ByVal _excel As Microsoft.Office.Interop.Excel.Application, ByVal wSheet As Microsoft.Office.Interop.Excel.Worksheet, ByVal strPath As String, ByVal where() As Integer, ByVal iRowIndex As Integer) As Integer
        If Not IO.File.Exists(strPath) Then Return iRowIndex
        Dim shpLogo As Microsoft.Office.Interop.Excel.Shape = wSheet.Shapes.AddPicture(strPath, Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoTriState.msoCTrue, where(0), where(1), -1, -1)
        ' Example: a 45-point-high picture on a 15-point standard row spans Ceiling(3) = 3 rows,
        ' so from row 1 it returns 4.
        Return iRowIndex + CInt(Math.Ceiling(shpLogo.Height / wSheet.StandardHeight))
    End Function

    Private Sub BorderAround(ByVal range As Microsoft.Office.Interop.Excel.Range, ByVal weight As Microsoft.Office.Interop.Excel.XlBorderWeight)
        Dim Border As Microsoft.Office.Interop.Excel.Borders = range.Borders
        ' The weight is set on the whole Borders collection. The line style is then set on the
        ' four outer edges and the inside lines, so every cell in the range is outlined.
        range.Borders.Weight = weight
        Border(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        Border(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        Border(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        Border(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        Border(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideVertical).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        Border(Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideHorizontal).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
    End Sub

    ''' <summary>
    ''' ReleaseComObject decrements the runtime wrapper's reference count. Setting obj to Nothing
    ''' clears only this ByVal copy, and GC.Collect runs in Finally even when the release throws.
    ''' </summary>
    Public Sub ReleaseObject(ByVal obj As Object)
        Try
            Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub
End Class
