' Builds a schedule workbook with SpreadsheetGear, saves it as .xlsx, and separately renders a
' DataTable as delimited text bytes. The constructor fixes the folder and a timestamped file name.
' InitializeWorkbook creates wkBook and AddWorksheet names sheets. WriteTableToSheet turns a
' DataTable into a heading-plus-rows array, converting numeric fields for metric projects, and
' WriteArrayToCells lays out the project header, table, formats and logo. FinalizeDocument strips
' default sheets, then OutputToFileAndCleanup or ShowSaveDialog saves and Cleanup closes and drops
' the workbook. Most methods trace a failure and return its message, with "" meaning success.
Imports System.IO
Imports System.Text
Imports SpreadsheetGear
Imports GalaSoft.MvvmLight.Messaging

Public Class ExcelAndCSVExporter
    ''' <summary>
    ''' Created by InitializeWorkbook and set to Nothing by Cleanup; AddWorksheet, WriteArrayToCells
    ''' and OutputToFile use it without a null check, so InitializeWorkbook must run before them.
    ''' </summary>
    Dim wkBook As IWorkbook
    ''' <summary>
    ''' Full target path: built by the constructor, replaced by ShowSaveDialog with the user's
    ''' choice, and opened by ShowExcel and SaveExportFile.
    ''' </summary>
    Dim DocumentPath As String
    Dim ExportFilename As String

    ''' <summary>
    ''' Set to OpenXMLWorkbook in the constructor and not changed by the code shown, so it matches
    ''' the .xlsx extension given to ExportFilename.
    ''' </summary>
    Private ExcelFormat As FileFormat

    ''' <summary>
    ''' Kept with a trailing backslash whenever it is non-empty, so file names can be appended
    ''' directly.
    ''' </summary>
    Public ExportFolder As String
    Public Sub New(savePath As String)
        ExportFolder = savePath
        Dim versionText As String
        ' An empty folder is left empty, which makes DocumentPath a bare file name resolved
        ' against the current directory.
        If Not String.IsNullOrEmpty(ExportFolder) AndAlso Not ExportFolder.EndsWith("\") Then ExportFolder &= "\"
        ' DateTime.Now.ToString() follows the current culture; slashes become dashes and colons
        ' are dropped because neither is allowed in a Windows file name, so a time such as 1:05:09
        ' becomes 10509. Spaces and any other separators pass through unchanged.
        versionText = DateTime.Now.ToString().Replace("/", "-").Replace(":", "")
        ExportFilename = "Schedule_" & versionText & ".xlsx"
        DocumentPath = ExportFolder & ExportFilename
        ' FLO mod(11/14/13): set default file format to xlsx.
        ExcelFormat = FileFormat.OpenXMLWorkbook
    End Sub
    ''' <summary>
    ''' No return type is declared, so this returns Object: "" on success or the traced error text.
    ''' </summary>
    Public Function InitializeWorkbook()
        Try
            wkBook = SpreadsheetGear.Factory.GetWorkbook()
            Return ""
        Catch ex As Exception
            Dim msg = "InitializeWorkbook()" & Environment.NewLine & Environment.NewLine & ex.Message
            ProgramTracer.TraceOut(msg)
            Return msg
        End Try
    End Function

    ''' <summary>
    ''' Exceptions are swallowed so Cleanup can always go on to clear the reference.
    ''' </summary>
    Public Sub CloseWorkbook()
        Try
            If Not wkBook Is Nothing Then wkBook.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Add runs before the rename, so if the library rejects the name, the sheet stays in the
    ''' workbook under its default name and the error text is returned.
    ''' </summary>
    Public Function AddWorksheet(sName As String)
        Try
            Dim newSht = wkBook.Worksheets.Add()
            newSht.Name = sName
            Return ""
        Catch ex As Exception
            ProgramTracer.TraceOut("AddWorksheet()" & Environment.NewLine & Environment.NewLine & ex.Message)
            Return "AddWorksheet()" & Environment.NewLine & Environment.NewLine & ex.Message
        End Try
    End Function

    ''' <summary>
    ''' No workbook or an empty name is a no-op that returns "". A name with no matching sheet ends
    ''' in the Catch and returns the message.
    ''' </summary>
    Public Function SelectSheet(Sheet As String) As String
        Try
            If Not wkBook Is Nothing AndAlso Not String.IsNullOrEmpty(Sheet) Then
                wkBook.Worksheets(Sheet).Select()
            End If
            Return ""
        Catch ex As Exception
            ProgramTracer.TraceOut("SelectSheet()" & Environment.NewLine & Environment.NewLine & ex.Message)
            Return "SelectSheet()" & Environment.NewLine & Environment.NewLine & ex.Message
        End Try
    End Function

    Public Function RemoveDefaultSheets()
        Try
            If Not wkBook Is Nothing Then
                Dim ws As IWorksheet
                Dim defaultSheets As New HashSet(Of String)
                defaultSheets.Add("Sheet1")
                defaultSheets.Add("Sheet2")
                defaultSheets.Add("Sheet3")
                Dim lastActiveSheet As String = ""
                ' The active sheet's name is captured before deletion so it can be reselected
                ' afterwards. If that sheet is itself deleted, SelectSheet fails and its message
                ' is ignored.
                If Not wkBook.ActiveWorksheet Is Nothing Then lastActiveSheet = wkBook.ActiveWorksheet.Name

                ' The loop walks backwards because each Delete shifts later indexes down. With
                ' [Sheet1, Sheet2, Data], index 2 keeps Data, then index 1 and index 0 are
                ' deleted; a forward loop would skip the sheet after each deletion.
                For iLoop As Integer = wkBook.Worksheets.Count - 1 To 0 Step -1
                    ws = wkBook.Worksheets(iLoop)
                    ' The HashSet uses its default case-sensitive comparer, so "sheet1" survives,
                    ' while a sheet the caller deliberately named "Sheet1" is removed.
                    If defaultSheets.Contains(ws.Name) Then
                        ws.Delete()
                    End If
                Next
                SelectSheet(lastActiveSheet)
            End If
            Return ""
        Catch ex As Exception
            ProgramTracer.TraceOut("RemoveDefaultSheets()" & Environment.NewLine & Environment.NewLine & ex.Message)
            Return "RemoveDefaultSheets()" & Environment.NewLine & Environment.NewLine & ex.Message
        End Try
    End Function
    ''' <summary>
    ''' Returns "" after a successful save; a failed save is traced and the exception rethrown.
    ''' </summary>
    Public Function OutputToFile() As String
        Try
            ' A Nothing wkBook fails here as well; the error is traced and rethrown to the caller.
            wkBook.SaveAs(DocumentPath, ExcelFormat)
        Catch ex As Exception
            ProgramTracer.TraceOut("OutputToFile()" & Environment.NewLine & Environment.NewLine & ex.Message)
            Throw
        End Try
        Return ""
    End Function
    ''' <summary>
    ''' Order matters: Cleanup closes and drops the workbook, so the save must come first. A failed
    ''' save is reported to the user.
    ''' </summary>
    Public Sub OutputToFileAndCleanup()
        Try
            OutputToFile()
        Catch ex As Exception
            Globals.HandleException(ex, True, True, "")
        End Try
        ' Cleanup runs even after a failed save, so the workbook is always released.
        Cleanup()
    End Sub
    ''' <summary>
    ''' Process.Start on a document path opens it with the shell's associated application. It
    ''' returns False if that fails, for example when nothing has been saved there yet.
    ''' </summary>
    Public Function ShowExcel() As Boolean
        Dim result As Boolean = False
        Try
            Process.Start(DocumentPath)
            result = True
        Catch ex As Exception

        End Try
        Return result
    End Function
    ''' <summary>
    ''' Saves nothing itself: it only opens DocumentPath, and only while a workbook with at least
    ''' one sheet is held. It always returns "".
    ''' </summary>
    Public Function SaveExportFile() As String
        If Not wkBook Is Nothing AndAlso wkBook.Sheets.Count > 0 Then
            Try
                Process.Start(DocumentPath)
            Catch ex As Exception
            End Try
        End If
        Return ""
    End Function

    Public Sub ShowSaveDialog()
        Dim objSaveFileDialog = New Microsoft.Win32.SaveFileDialog()
        Dim bOKToSave As Boolean = False
        ' The extension comes from ExportFilename (".xlsx") and fills both the filter label and
        ' its pattern.
        Dim sFileExtension As String = IO.Path.GetExtension(ExportFilename)
        objSaveFileDialog.Title = "Save Schedule File"
        objSaveFileDialog.Filter = String.Format("Schedule File(*{0})|*{0}|All Files(*.*)|*.*", sFileExtension)
        ' Falls back to Globals.GetExportFolderPath when the configured folder does not exist.
        If IO.Directory.Exists(ExportFolder) Then
            objSaveFileDialog.InitialDirectory = ExportFolder
        Else
            objSaveFileDialog.InitialDirectory = Globals.GetExportFolderPath()
        End If

        objSaveFileDialog.FileName = ExportFilename
        Try
            ' ShowDialog returns a nullable Boolean; Cancel gives False, and any exception is
            ' treated the same as Cancel.
            bOKToSave = objSaveFileDialog.ShowDialog.Value
        Catch ex As Exception
            bOKToSave = False
        End Try

        If bOKToSave = True Then
            Try
                Dim filePath As String = objSaveFileDialog.FileName
                ' A path without ".xlsx" does nothing: there is no save and no message, and the
                ' workbook stays open.
                If UserSelectedValidFilePath(filePath) = True Then
                    ' DocumentPath is replaced before saving, so a later ShowExcel opens the
                    ' chosen file.
                    DocumentPath = filePath
                    OutputToFile()
                    Cleanup()
                End If
            Catch ex As Exception
                ' DocumentPath already holds the chosen path, so that file is deleted before the
                ' error is shown. Cleanup is skipped on this path, which leaves the workbook open.
                UtilityFunctions.DeleteFile(DocumentPath)
                Globals.HandleException(ex, True, True, "")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Substring test ignoring case, so ".xlsx" or ".XLSX" anywhere in the path passes.
    ''' </summary>
    Private Function UserSelectedValidFilePath(path As String) As Boolean
        If Not String.IsNullOrEmpty(path) AndAlso path.IndexOf(".xlsx", StringComparison.OrdinalIgnoreCase) >= 0 Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' RemoveDefaultSheets' error text is discarded.
    ''' </summary>
    Public Sub FinalizeDocument()
        Me.RemoveDefaultSheets()
    End Sub
    Private Sub OpenFolderPath(path As String)
        Try
            ' explorer.exe receives the path as its argument; launch failures are ignored.
            Process.Start("explorer.exe", path)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' After this, InitializeWorkbook must run again before any method that uses wkBook.
    ''' </summary>
    Public Function Cleanup() As String
        Try
            CloseWorkbook()
            wkBook = Nothing
            Return ""
        Catch ex As Exception
            ProgramTracer.TraceOut("Cleanup()" & Environment.NewLine & Environment.NewLine & ex.Message)
            Return "Cleanup()" & Environment.NewLine & Environment.NewLine & ex.Message
        End Try
    End Function

    ''' <summary>
    ''' The file is loaded only to confirm it is a readable image; AddPicture reads the path itself.
    ''' Positions and sizes are in column and row units, converted to points by the sheet window, so
    ''' 0.2 means a fifth of a column or row. An unreadable file returns Nothing and adds no
    ''' picture; a returned image must be disposed by the caller.
    ''' </summary>
    Private Function InsertImage(wksheet As IWorksheet, filePath As String, colLeft As Double, rowTop As Double, colWidth As Double, rowHeight As Double) As System.Drawing.Image
        Dim fileExist As Boolean = False
        Dim image As System.Drawing.Image = Nothing
        Try
            If Not String.IsNullOrEmpty(filePath) AndAlso IO.File.Exists(filePath) Then
                image = System.Drawing.Image.FromFile(filePath)
                fileExist = True
            End If
        Catch ex As Exception

        End Try

        If fileExist Then
            Dim winfo As IWorksheetWindowInfo = wksheet.WindowInfo
            Dim width1 As Double = winfo.ColumnToPoints(colWidth)
            Dim height1 As Double = winfo.RowToPoints(rowHeight)
            Dim colStart As Double = winfo.ColumnToPoints(colLeft)
            Dim rowTop2 As Double = winfo.RowToPoints(rowTop)
            wksheet.Shapes.AddPicture(filePath, colStart, rowTop2, width1, height1)

        End If
        Return image
    End Function

    Public Function WriteArrayToCells(ByVal sSheetName As String, ByRef aCellValues As Object(,), logoFilename As String) As String
        Try
            Dim aOut = aCellValues
            Dim wsheet = wkBook.Worksheets.Item(sSheetName)

            Dim Rows As Integer = aOut.GetLength(0)
            Dim cols As Integer = aOut.GetLength(1)
            Dim projectRows As Integer
            Dim iStartRowNum As Integer
            Dim iEndRowNum As Integer
            Dim rngTitle As IRange
            Dim rngCData As IRange
            Dim allCells As IRange = wsheet.Cells
            Dim rngCompleteProjData As IRange
            Dim rngFirstGridRow As IRange
            Dim rngTableData As IRange
            Dim bwSolid As BorderWeight = BorderWeight.Thin
            ' CreateProjectHeader yields six rows by two columns, which exactly fills H1:I6. The
            ' "@" format keeps the values as literal text.
            Dim heading = CreateProjectHeader(Globals.gCurrentProject)
            rngTitle = allCells("H1:I6")
            rngTitle.NumberFormat = "@"
            rngTitle.Value = heading
            Dim rngBold = allCells("H1:H6")
            Dim rngItalic = allCells("I1:N6")
            projectRows = heading.GetLength(0)
            rngTitle.HorizontalAlignment = HAlign.Left
            rngTitle.WrapText = False
            rngTitle.EntireColumn.AutoFit()
            rngBold.Font.Bold = True

            Dim iRow As Integer
            For iRow = 1 To 6
                Dim sellRef As String = "I" & iRow & ":N" & iRow
                allCells(sellRef).Merge()
            Next

            For iCol = 0 To projectRows - 1
                If Convert.ToString(heading(iCol, 0)).ToUpper().Contains("DATE") = True Then
                    Dim dateNeedCell As IRange = rngTitle.Cells(iCol, 1)
                    dateNeedCell.NumberFormat = "MM/DD/YYYY"
                End If
            Next

            ' rngTitle spans six rows, so iStartRowNum is 7 (zero-based), which is spreadsheet row
            ' 8; row 7 stays blank. With Rows = 4, iEndRowNum is 10, which is spreadsheet row 11.
            iStartRowNum = rngTitle.RowCount + 1
            iEndRowNum = iStartRowNum + (Rows - 1)



            ' The four-index form takes zero-based first and last row and column, so the table
            ' starts in column A.
            rngCData = allCells(iStartRowNum, 0, iEndRowNum, cols - 1)
            rngCData.NumberFormat = "@"
            rngCData.Value = aOut


            ' Row 0 of the array is the heading row.
            Dim rngTableTitle As IRange = rngCData.Cells(0, 0, 0, cols - 1)
            rngTableTitle.Font.Color = System.Drawing.Color.Black
            rngTableTitle.Font.Bold = True
            rngTableTitle.WrapText = True
            rngTableTitle.NumberFormat = "@"

            rngTableTitle.Borders.LineStyle = LineStyle.Continuous
            rngTableTitle.Borders.Weight = bwSolid
            rngTableTitle.EntireColumn.AutoFit()
            rngTableTitle.HorizontalAlignment = HAlign.Center
            rngTableTitle.VerticalAlignment = VAlign.Center
            Dim endDataRow As Integer = projectRows + 3 + Rows - 2
            ' A heading-only array (Rows = 1) gets no body formatting or date formats.
            If Rows > 1 Then
                rngTableData = rngCData.Cells(1, 0, Rows - 1, cols - 1)
                rngTableData.HorizontalAlignment = HAlign.Center
                rngTableData.VerticalAlignment = VAlign.Center
                rngTableData.RowHeight = 22

                Dim iColLoop As Integer
                For iColLoop = 0 To cols - 1
                    If Convert.ToString(aOut(0, iColLoop)).ToUpper().Contains("DATE") = True Then
                        ' This covers data rows 0 to Rows - 2 within rngTableData, which is all
                        ' Rows - 1 data rows of that column.
                        Dim dateNeedCell As IRange = rngTableData(0, iColLoop, Rows - 2, iColLoop)
                        SetCellFormat(dateNeedCell, "MM/DD/YYYY")
                    End If
                Next

                ' Inner borders are hairline; the four outer edges are then overridden to thin.
                rngTableData.Borders.LineStyle = LineStyle.Continuous
                rngTableData.Borders.Weight = BorderWeight.Hairline
                rngTableData.Borders(BordersIndex.EdgeTop).Weight = bwSolid
                rngTableData.Borders(BordersIndex.EdgeBottom).Weight = bwSolid
                rngTableData.Borders(BordersIndex.EdgeRight).Weight = bwSolid
                rngTableData.Borders(BordersIndex.EdgeLeft).Weight = bwSolid
            End If
            ' Each table column is widened to 115% of its AutoFit width, so 10 becomes 11.5.
            ' ColumnWidth on one cell applies to its whole column.
            For iColLoop As Integer = 0 To rngCData.ColumnCount - 1
                Dim rngAutoFit = rngCData.Cells.Item(1, iColLoop)
                Dim rngAlsoAutoFit = rngAutoFit
                rngAutoFit.ColumnWidth = rngAlsoAutoFit.ColumnWidth * 1.15
            Next iColLoop
            If projectRows >= 1 Then
                ' With six header rows this is row 5, column 1: cell B6, just below the logo area.
                Dim rngVersion = allCells(projectRows - 1, 1)
                rngVersion.NumberFormat = "@"
                Dim version As String = "FLO v" & Globals.ProductVersion & " " & Globals.BuildDate
                rngVersion.Value = version

                rngVersion.HorizontalAlignment = HAlign.Left
                rngVersion.WrapText = False
            End If

            ' The logo area is A1:G5, five rows by seven columns. At 0.95 scale the logo is 6.65
            ' columns by 4.75 rows, offset 0.2 of a column and row from A1.
            Dim rngImageCells = allCells(0, 0, 4, 6)
            Dim imgScale As Double = 0.95
            Dim imgWidth As Double = rngImageCells.ColumnCount * imgScale
            Dim imgHeight As Double = rngImageCells.RowCount * imgScale
            Dim imgOffset As Double = 0.2
            Dim logoImage As System.Drawing.Image = InsertImage(wsheet, logoFilename, imgOffset, imgOffset, imgWidth, imgHeight)
            If logoImage IsNot Nothing Then logoImage.Dispose()
            Return ""
        Catch ex As Exception
            ProgramTracer.TraceOut("WriteArray()" & Environment.NewLine & Environment.NewLine & ex.Message)
            Return "WriteArray()" & Environment.NewLine & Environment.NewLine & ex.Message
        End Try
    End Function
    Private Function CreateProjectHeader(proj As Project) As Object(,)
        Dim rowTitles As New List(Of String)
        Dim rowValues As New List(Of String)
        rowTitles.Add("Project:")
        rowTitles.Add("Contractor:")
        rowTitles.Add("Engineer:")
        rowTitles.Add("Location:")
        rowTitles.Add("Date:")
        rowTitles.Add("Rev:")

        Dim projVM = CType(SharedViews.ProjectsUC.Resources("ProjectsViewModel"), ProjectsViewModel)
        rowValues.Add(proj.Name)
        rowValues.Add(projVM.ExtractContactInfo("CONTRACTOR"))
        rowValues.Add(projVM.ExtractContactInfo("ENGINEER"))

        rowValues.Add(proj.Location)
        Dim unambiguousDate As String = String.Format("{0:yyyy/MM/dd}", DateTime.Now)
        rowValues.Add(unambiguousDate)

        rowValues.Add("")

        ' VB array bounds are upper bounds, so this is six rows by two columns. With the lists
        ' built above, the following guard is always true.
        Dim aHeading(rowTitles.Count - 1, 1) As Object
        If rowTitles.Count > 0 AndAlso rowValues.Count = rowTitles.Count AndAlso rowTitles.Count <= aHeading.GetLength(0) Then
            Dim sTitle As String
            Dim sValue As String
            Dim iRow As Integer
            For iRow = 0 To rowTitles.Count - 1
                sTitle = rowTitles(iRow)
                sValue = rowValues(iRow)
                If sTitle <> "" Then
                    aHeading(iRow, 0) = sTitle
                    ' VB compares Nothing as equal to "", so empty or Nothing values leave the
                    ' cell Nothing. Rev therefore stays blank, and csvBytesWriter prints it as "".
                    If sValue <> "" Then
                        aHeading(iRow, 1) = sValue
                    End If
                End If
            Next

        End If

        Return aHeading
    End Function
    Public Function WriteTableToSheet(SheetName As String, ByRef dt As DataTable, ScheduleMetaData As ScheduleFieldMetaData,
                     sScheduleType As String, outputFilename As String) As String
        ' FLO mod(12/9/14): Fix export/print bug that was caused by insufficiently wide tables in schedule.
        ' FLO mod(11/19/13): Implement generic excel 2007 xml (xlsx) export.
        Try
            ' Upper bounds give Rows.Count + 1 rows, with row 0 for headings. A table with 3 rows
            ' and 4 columns gives a 4 x 4 array.
            Dim aDat(dt.Rows.Count, dt.Columns.Count - 1) As Object
            Dim iRowPtr As Integer
            Dim iColPtr As Integer
            Dim sErr As String
            For iColPtr = 0 To dt.Columns.Count - 1
                ' Get column heading.
                ScheduleMetaData.GetMetaData(dt.Columns(iColPtr).ColumnName, sScheduleType)
                If ScheduleMetaData.FieldLabel <> "" Then
                    Dim sHeading = ""
                    ' Metric projects write metric values (below), so their headings name the metric unit.
                    Dim sUoM As String = If(Globals.gCurrentProject.Defaults.IsMetric, ScheduleMetaData.UoMMetric, ScheduleMetaData.UoMIMperial)
                    If sUoM <> "" Then
                        ' The unit goes on its own line in parentheses: label Width with unit mm
                        ' becomes "Width", CRLF, "(mm)". The heading row's WrapText shows both
                        ' lines.
                        sHeading = ScheduleMetaData.FieldLabel & vbCrLf & "(" & sUoM & ")"
                    Else
                        sHeading = ScheduleMetaData.FieldLabel
                    End If
                    aDat(0, iColPtr) = sHeading
                Else
                    aDat(0, iColPtr) = dt.Columns(iColPtr).ColumnName
                End If


                ' Now get column data.
                For iRowPtr = 0 To dt.Rows.Count - 1
                    ' Do we have a metric schedule, and is this a numeric field?
                    If Globals.gCurrentProject.Defaults.IsMetric = True AndAlso ScheduleMetaData.DataType = "NUMBER" Then
                        ' Is the data a number?
                        If IsNumeric(Globals.SafeGet(dt.Rows(iRowPtr)(iColPtr), "")) Then
                            ' Convert the string to a metric string.
                            Dim oMetricString As New UnitConverter(ScheduleMetaData.DeepCopy)
                            Dim cMetricValue As Decimal
                            ' The converter gets a DeepCopy rather than the shared instance that
                            ' GetMetaData keeps overwriting.
                            Dim oConverted As Object = oMetricString.Convert(dt.Rows(iRowPtr)(iColPtr), dt.Columns(iColPtr).DataType, ScheduleMetaData.ImperialToMetricFormula, Globals.GlobalizationProvider)
                            If IsNumeric(oConverted) Then
                                cMetricValue = CDec(oConverted)
                                ' The value is rounded by formatting with StringFormatMetric and
                                ' parsing back. With format "0.0", 12.345 becomes "12.3" and then
                                ' 12.3.
                                cMetricValue = CDec(cMetricValue.ToString(ScheduleMetaData.StringFormatMetric))

                                ' Now save the metric value.
                                aDat(iRowPtr + 1, iColPtr) = cMetricValue
                            Else
                                ' The converter's dash text for values at or below the field's threshold.
                                aDat(iRowPtr + 1, iColPtr) = oConverted
                            End If
                        Else
                            ' A non-numeric value in a NUMBER field is copied unchanged.
                            aDat(iRowPtr + 1, iColPtr) = dt.Rows(iRowPtr)(iColPtr)
                        End If
                    Else
                        aDat(iRowPtr + 1, iColPtr) = dt.Rows(iRowPtr)(iColPtr)
                    End If
                Next
            Next

            ' outputFilename is passed in as WriteArrayToCells' logo path; if no such file exists,
            ' the sheet simply has no logo. An error returned from there is traced a second time
            ' here.
            sErr = WriteArrayToCells(SheetName, aDat, outputFilename)
            If sErr <> "" Then
                ProgramTracer.TraceOut(sErr)
                Return sErr
            End If
            Return ""
        Catch ex As Exception
            ProgramTracer.TraceOut("WriteDataTable()" & Environment.NewLine & Environment.NewLine & ex.Message)
            Return "WriteDataTable()" & Environment.NewLine & Environment.NewLine & ex.Message
        End Try
    End Function
    ''' <summary>
    ''' Sets the format one cell at a time; an empty range changes nothing.
    ''' </summary>
    Private Sub SetCellFormat(range As IRange, format As String)
        Dim iRow As Integer
        For iRow = 0 To range.RowCount - 1
            Dim iCol As Integer
            For iCol = 0 To range.ColumnCount - 1
                range.Cells(iRow, iCol).NumberFormat = format
            Next

        Next
    End Sub
    Public Sub GenerateImageSample()
        ' Works on its own workbook, independent of wkBook.
        Dim wb = SpreadsheetGear.Factory.GetWorkbook()
        Dim ws As SpreadsheetGear.IWorksheet = wb.Worksheets("Sheet1")
        Dim img As String = Globals.gProductImagesDirectory & "DravatraAirLogo.jpg"

        Dim width1, height1 As Double
        Dim bmp As System.Drawing.Image = System.Drawing.Image.FromFile(img)
        Using bmp
            ' Pixels are converted to points at 72 per inch using the image's DPI: 300 pixels at
            ' 96 DPI gives 225 points.
            width1 = (bmp.Width * 72.0 / bmp.HorizontalResolution)
            height1 = (bmp.Height * 72.0 / bmp.VerticalResolution)
        End Using

        Dim winfo As SpreadsheetGear.IWorksheetWindowInfo = ws.WindowInfo
        Dim colStart As Double = winfo.ColumnToPoints(0)
        Dim rowTop As Double = winfo.RowToPoints(0)
        ' The bitmap has already been disposed; AddPicture reads the image from the path.
        ws.Shapes.AddPicture(img, colStart, rowTop, width1, height1)
        ' The sample is saved under a fixed name in ExportFolder, closed, then opened in the
        ' associated application.
        Dim saveDoc As String = ExportFolder & "ImageSample.xlsx"
        wb.SaveAs(saveDoc, FileFormat.OpenXMLWorkbook)
        wb.Close()
        Try
            Process.Start(saveDoc)
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Header rows, headings and values are double-quoted (embedded quotes doubled). Heading and
    ''' value lines end with a space and CRLF. GetBytes writes UTF-8 without a byte order mark.
    ''' </summary>
    Public Function csvBytesWriter(ByRef dTable As DataTable, ScheduleMetaData As ScheduleFieldMetaData, sScheduleType As String, bOutputHeader As Boolean) As Byte()
        ' FLO mod(10/13/13): Change to use excel delimited instead of CSV so it works with row headings.
        Dim buffer As StringBuilder
        buffer = New StringBuilder()

        Dim nColCount As Integer = dTable.Columns.Count

        Dim iColCtr As Integer = 0
        Dim iRowCtr As Integer = 0

        ' FLO add(12/5/14): Add project data to saved file.
        If bOutputHeader = True Then
            Dim headerData As Object(,)
            ' Each of the six header rows becomes "title","value" and ends with CRLF, with no
            ' trailing space; Nothing cells become "".
            headerData = CreateProjectHeader(Globals.gCurrentProject)
            Dim headRows = headerData.GetLength(0)
            Dim headColumns = headerData.GetLength(1)
            For iRowCtr = 0 To headRows - 1
                For iColCtr = 0 To headColumns - 1
                    Dim headCell As String = Convert.ToString(headerData(iRowCtr, iColCtr))
                    buffer.Append("""" & headCell.Replace("""", """""") & """")
                    If iColCtr < headColumns - 1 Then
                        buffer.Append(",")
                    Else
                        buffer.Append(vbCrLf)
                    End If
                Next
            Next
        End If

        For iColCtr = 0 To nColCount - 1
            ' Get column heading.
            ScheduleMetaData.GetMetaData(dTable.Columns(iColCtr).ColumnName, sScheduleType)
            If ScheduleMetaData.FieldLabel <> "" Then
                buffer.Append("""" & ScheduleMetaData.FieldLabel & """")
            Else
                buffer.Append("""" & dTable.Columns(iColCtr).ColumnName.ToString & """")
            End If

            If iColCtr = nColCount - 1 Then
                buffer.Append(" ")
            Else
                buffer.Append(",")
            End If

        Next

        buffer.Append(vbCrLf)
        ' Now get column data.
        For Each row As DataRow In dTable.Rows
            For iColCtr = 0 To nColCount - 1
                ' A quote inside a value is doubled: He said "hi" becomes "He said ""hi""". DBNull
                ' prints as "".
                buffer.Append("""" & row(iColCtr).ToString.Replace("""", """""") & """")

                If iColCtr = nColCount - 1 Then
                    buffer.Append(" ")
                Else
                    buffer.Append(",")
                End If
            Next
            buffer.Append(vbCrLf)
        Next

        Return Encoding.UTF8.GetBytes(buffer.ToString())
    End Function
End Class
