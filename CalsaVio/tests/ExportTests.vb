Imports System.IO
Imports ClosedXML.Excel

''' <summary>
''' Export and import: the schedule workbook and CSV, the order file written and read back, and the
''' report written into Excel (the stand-ins in stubs/).
''' </summary>
Public Class ExportTests

    Private Shared Function NewTempPrefix() As String
        Dim sPrefix As String = Path.Combine(Path.GetTempPath(), "calsavio_export_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(sPrefix)
        Return sPrefix
    End Function

    ' The program joins paths with "\": on Windows that is inside the folder, elsewhere a file
    ' beside it whose name starts with the folder's name.
    Private Shared Function FilesUnder(ByVal sPrefix As String, ByVal sPattern As String) As String()
        Return Directory.GetFiles(sPrefix, sPattern).Concat(Directory.GetFiles(Path.GetDirectoryName(sPrefix), Path.GetFileName(sPrefix) & "*" & sPattern.TrimStart("*"c))).Distinct().ToArray()
    End Function

    <Fact>
    Public Sub ScheduleWorkbook_IsSavedAsXlsx_WithItsSheetsAndWithoutTheDefaultOne()
        Dim sPrefix As String = NewTempPrefix()
        Dim exporter As New ExcelAndCSVExporter(sPrefix & "\")
        Assert.Equal("", exporter.InitializeWorkbook())
        Assert.Equal("", exporter.AddWorksheet("TU"))
        Assert.Equal("", exporter.AddWorksheet("GRD"))
        Assert.Equal("", exporter.SelectSheet("TU"))
        exporter.FinalizeDocument()
        exporter.OutputToFileAndCleanup()

        Dim sFile As String = FilesUnder(sPrefix, "*.xlsx").Single()
        Assert.StartsWith("Schedule_", Path.GetFileName(sFile).Split("\"c).Last())
        Using wb As New XLWorkbook(sFile)
            Assert.Equal(New String() {"TU", "GRD"}, wb.Worksheets.Select(Function(w) w.Name).ToArray())
            Assert.True(wb.Worksheet("TU").TabActive)
        End Using
    End Sub

    Private Shared Function NewScheduleMetaTable() As DataTable
        Dim dt As New DataTable()
        For Each sCol As String In New String() {"FieldName", "ScheduleType", "FieldLabel", "FieldDescription", "DataType",
                                                  "StringFormatImperial", "StringFormatMetric", "UoMIMperial", "UoMMetric",
                                                  "UoMLabelImperial", "UoMLabelMetric", "ImperialToMetricFormula",
                                                  "DashThreshold", "DashOutput", "TooltipText"}
            dt.Columns.Add(sCol, GetType(String))
        Next
        Dim dr As DataRow = dt.NewRow()
        dr("FieldName") = "MaxAirflow"
        dr("ScheduleType") = "TU"
        dr("FieldLabel") = "Max CFM"
        dr("DataType") = "NUMBER"
        dt.Rows.Add(dr)
        Return dt
    End Function

    <Fact>
    Public Sub ScheduleCsv_UsesFieldLabels_AndQuotesEveryValue()
        Dim dt As New DataTable()
        dt.Columns.Add("MaxAirflow", GetType(String))
        dt.Columns.Add("Tag", GetType(String))
        dt.Rows.Add("400", "a""b,c")
        Dim exporter As New ExcelAndCSVExporter("")

        Dim bytes As Byte() = exporter.csvBytesWriter(dt, New ScheduleFieldMetaData(NewScheduleMetaTable()), "TU", False)

        Assert.Equal("""Max CFM"",""Tag"" " & vbCrLf & """400"",""a""""b,c"" " & vbCrLf, System.Text.Encoding.UTF8.GetString(bytes))
    End Sub

    Private Shared Function NewExportManager() As FloIEManager
        ' Without the ProgramData database the maps load empty; fill them as ProgramData would.
        Dim manager As New FloIEManager()
        Dim dtDetail As DataTable = manager.dsAllTables.Tables("FloItemDetailFields")
        For Each sCol As String In New String() {"ProductClass", "ModelCode", "FloLIField", "ScheduleColumn", "SpecifierLIField", "DataType", "DefaultValue", "ConfigOption"}
            If Not dtDetail.Columns.Contains(sCol) Then dtDetail.Columns.Add(sCol, GetType(String))
        Next
        dtDetail.Rows.Clear()
        dtDetail.Rows.Add("TU", "EZTAPLUS", "UnitSize", "UnitSize", "", "", "", "")
        Return manager
    End Function

    <Fact>
    Public Sub OrderFile_WrittenFromLineItems_ReadsBackWithItsDetailsAndVersion()
        Globals.MyExportManager = NewExportManager()
        Dim dsOrder As New FloExportSet()
        Dim floLI As New FloLineItemEx(dsOrder)
        floLI.Row("ModelCode") = "EZTAPLUS"
        floLI.Row("Tag") = "VAV-1"
        floLI.Filled = True
        floLI.Save(dsOrder)
        Dim iItemID As Integer = CInt(floLI.Row("Id"))
        FloIEManager.AddItemDetailRow(dsOrder, iItemID, "UNITSIZE", "08")
        Dim drVersion As FloExportSet.VersionRow = dsOrder.Version.NewVersionRow()
        drVersion("SchemaVersion") = Globals.MyExportManager.ExportSetVersion
        dsOrder.Version.AddVersionRow(drVersion)
        Dim sComments As String = ""
        Assert.True(Globals.MyExportManager.ValidateOrder(dsOrder, sComments, False, False), sComments)

        Dim sFile As String = Path.Combine(NewTempPrefix(), "order" & Globals.MyExportManager.ExportFileFormat)
        dsOrder.AcceptChanges()
        dsOrder.WriteXml(sFile)
        Dim dsRead As New FloExportSet()
        dsRead.ReadXml(sFile)

        Assert.Equal(2.1D, New FloZenrodorImporter().GetOrderVersion(dsRead))
        Dim drItem As DataRow = dsRead.FloLineItem.Rows.Cast(Of DataRow)().Single()
        Assert.Equal("VAV-1", drItem("Tag"))
        Dim drDetail As DataRow = dsRead.ItemDetail.Rows.Cast(Of DataRow)().Single()
        Assert.Equal(CInt(drItem("Id")), CInt(drDetail("FID")))
        Assert.Equal("08", drDetail("OptValue"))
    End Sub

    <Fact>
    Public Sub OrderVersion_IsReadFromTheSetGiven_NotFromTheImportersOwnOrder()
        ' A version 1 file (all fields on the line item) is told apart from a version 2 one by this.
        Dim dsV1 As New FloExportSet()
        Dim drVersion As FloExportSet.VersionRow = dsV1.Version.NewVersionRow()
        drVersion("SchemaVersion") = "1.0"
        dsV1.Version.AddVersionRow(drVersion)
        Dim importer As New FloZenrodorImporter()
        importer.Order = New FloExportSet()

        Assert.Equal(1D, importer.GetOrderVersion(dsV1))
    End Sub

    <Fact>
    Public Sub OrderValidation_RejectsUnsupportedModels_AndDetailsWithoutTheirLineItem()
        Dim manager As FloIEManager = NewExportManager()
        Dim dsOrder As New FloExportSet()
        Dim floLI As New FloLineItemEx(dsOrder)
        floLI.Row("ModelCode") = "XYZ"
        floLI.Save(dsOrder)
        FloIEManager.AddItemDetailRow(dsOrder, CInt(floLI.Row("Id")) + 5, "UNITSIZE", "08")
        Dim sComments As String = ""

        Assert.False(manager.ValidateOrder(dsOrder, sComments, True, False))
        Assert.Contains("XYZ", sComments)
        Assert.Contains("UNITSIZE", sComments)
    End Sub

    <Fact>
    Public Sub Report_WritesOneSheetPerTable_WithTheProductLogo()
        Dim sPrefix As String = NewTempPrefix()
        Globals.gDataDirectory = sPrefix
        Globals.gProductImagesDirectory = sPrefix
        Globals.gUserLogoPath = ""
        Using bmp As New System.Drawing.Bitmap(40, 30)
            bmp.Save(sPrefix & "\DravatraAirLogo.jpg", System.Drawing.Imaging.ImageFormat.Jpeg)
        End Using
        Dim ds As New DataSet()
        ds.Tables.Add("GRD").Columns.Add("Tag")
        ds.Tables("GRD").Rows.Add("D-1")
        Dim oldProject As Project = Globals.gCurrentProject
        Try
            Globals.gCurrentProject = CType(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(Project)), Project)
            Call New clsExportToExcel().DatasetToExcel(ds)

            Dim sheet As Microsoft.Office.Interop.Excel.Worksheet = Microsoft.Office.Interop.Excel.Application.Running.Workbooks.Single().ActiveSheet
            Assert.Equal("GRD", sheet.Name)
            Dim logo As Microsoft.Office.Interop.Excel.Picture = sheet.Pictures.Single()
            Assert.Equal(sPrefix & "\DravatraAirLogo.jpg", logo.Filename)
            Assert.Equal(22.5F, logo.Height)

            ' Failing on the first sheet (no project header) closes the Excel it never showed.
            Globals.gCurrentProject = Nothing
            Call New clsExportToExcel().DatasetToExcel(ds)
            Assert.Null(Microsoft.Office.Interop.Excel.Application.Running)
        Finally
            Globals.gCurrentProject = oldProject
        End Try
    End Sub

    ' An older order file is upgraded even though it has no detail rows (version 1 never has any).
    <Fact>
    Public Sub OlderOrderFile_WithoutDetails_GetsTheRenamedModel()
        Dim dsOrder As New FloExportSet()
        Dim floLI As New FloLineItemEx(dsOrder)
        floLI.Row("ModelCode") = "EZTA+"
        floLI.Save(dsOrder)

        GetType(FloZenrodorImporter).GetMethod("HandleOlderImports", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(New FloZenrodorImporter(), New Object() {dsOrder, 1D})

        Assert.Equal("EZTAPLUS", dsOrder.FloLineItem.Rows(0)("ModelCode"))
        Assert.Equal("EZTAPLUS", dsOrder.FloLineItem.Rows(0)("FloModel"))
    End Sub

End Class
