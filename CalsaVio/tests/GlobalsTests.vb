Imports System.IO
Imports System.Reflection
Imports System.Runtime.Serialization

''' <summary>
''' Jobs of the Globals layer. Classes whose constructors read the Access databases are made
''' without running the constructor and given the tables a test fills; one class, so the tests that
''' set Globals state (data folder, update path, model manager) run one after another.
''' </summary>
Public Class GlobalsTests

    ''' <summary>
    ''' Returns an instance whose fields all hold their defaults (Nothing, 0, False) because no
    ''' constructor or field initializer runs, so nothing reads the databases. Each test must then
    ''' assign every member the method under test touches, or that member stays Nothing.
    ''' </summary>
    Private Shared Function WithoutDatabase(Of T)() As T
        Return DirectCast(FormatterServices.GetUninitializedObject(GetType(T)), T)
    End Function

    Private Shared Function NewTempFolder() As String
        ' A GUID in "N" format (32 hex digits, no dashes) makes the folder unique per call, so
        ' runs never share files; each caller deletes it in its Finally block.
        Dim sFolder As String = Path.Combine(Path.GetTempPath(), "globals_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(sFolder)
        Return sFolder
    End Function

    <Fact>
    Public Sub UpdateCheckReadsUpdatesXmlServedFromThisMachine()
        Dim sFolder As String = NewTempFolder()
        ' Globals is shared by every test, so the old path is kept here and written back in
        ' Finally.
        Dim sOldPath As String = Globals.UpdateDownloadPath
        Try
            ' The file holds two entries, another program code at 9.9 and WelveVia at 1.58, so the
            ' check has to pick the entry by program code rather than take the highest version in
            ' the file.
            File.WriteAllText(Path.Combine(sFolder, "Updates.xml"),
                "<Updates><Update><ProgCode>Other</ProgCode><Version>9.9</Version><PatchFile>o.exe</PatchFile></Update>" &
                "<Update><ProgCode>WelveVia</ProgCode><Version>1.58</Version><PatchFile>WelveVia_1_58.exe</PatchFile></Update></Updates>")
            Globals.UpdateDownloadPath = sFolder & Path.DirectorySeparatorChar
            Dim ds As DataSet = UpdateManager.GetUpdateSet()
            ' The set has one table with a row per Update element, both entries here, whatever
            ' their program code.
            Assert.Equal(2, ds.Tables(0).Rows.Count)
            ' This holds only while Globals.CurrentUpdateVersion is below the listed 1.58; the
            ' next line shows that an equal version is not an update.
            Assert.True(UpdateManager.CheckForUpdate("WelveVia", Globals.CurrentUpdateVersion))
            Assert.False(UpdateManager.CheckForUpdate("WelveVia", 1.58))
            ' No list at the path: an empty set and no update.
            Globals.UpdateDownloadPath = Path.Combine(sFolder, "missing") & Path.DirectorySeparatorChar
            ' The missing folder gives a DataSet with no tables at all rather than an empty table,
            ' and the check after it answers False instead of throwing.
            Assert.Equal(0, UpdateManager.GetUpdateSet().Tables.Count)
            Assert.False(UpdateManager.CheckForUpdate("WelveVia", Globals.CurrentUpdateVersion))
        Finally
            ' The path is restored before the folder is deleted; the recursive delete also removes
            ' the written Updates.xml.
            Globals.UpdateDownloadPath = sOldPath
            Directory.Delete(sFolder, True)
        End Try
    End Sub

    <Fact>
    Public Sub LineNumbersCountOnFromTheStoredMaximumPerFamily()
        ' The family names are set by hand because the constructor that would load them is
        ' skipped; GetNextLineNumber picks a counter by matching the code to these names.
        Dim p As Project = WithoutDatabase(Of Project)()
        p.TerminalFamily = "TU" : p.GRDFamily = "GRD" : p.SLFamily = "SL"
        p.LineNumberTU = 12
        p.LineNumberGRD = 4
        p.LineNumberGRD = -1
        ' The next number is the stored maximum plus one, so 12 gives 13. SL's counter is never
        ' set and keeps its default 0, which gives 1. A code matching no family, XX, gives 0.
        Assert.Equal(13, p.GetNextLineNumber("TU"))
        Assert.Equal(5, p.GetNextLineNumber("GRD"))
        Assert.Equal(1, p.GetNextLineNumber("SL"))
        Assert.Equal(0, p.GetNextLineNumber("XX"))
        ' A maximum that cannot be read (no database here) restarts the family at 1.
        p.UpdateCurrentLineNumber("TU")
        ' The earlier maximum of 12 is not kept once the read fails.
        Assert.Equal(1, p.GetNextLineNumber("TU"))
    End Sub

    <Fact>
    Public Sub ProductTypeOfTheProjectDecidesWhichLineItemsFit()
        ' The table is filled in place of the database, and Rows.Add fills its columns by
        ' position: ID, description, then a third value.
        Dim p As Project = WithoutDatabase(Of Project)()
        Dim types As New ProgramDataDataSet.ProductTypesDataTable
        types.Rows.Add(1, "STANDARD", "AIR")
        types.Rows.Add(2, "SECURITY", "SECURITY")
        p.ProductTypes = types

        ' SetProductType looks the ID up in ProductTypes and takes its description; ProductTypeID
        ' keeps the ID that was passed.
        p.SetProductType(2)
        Assert.Equal("SECURITY", p.ProductTypeDescription)
        ' The test ties model code AS to the SECURITY row and GR to the STANDARD row; the pairing
        ' is decided inside ModelMatchesProjectProductType.
        Assert.True(p.ModelMatchesProjectProductType("AS"))
        Assert.False(p.ModelMatchesProjectProductType("GR"))

        p.SetProductType(1)
        Assert.Equal(1, p.ProductTypeID)
        Assert.True(p.ModelMatchesProjectProductType("GR"))
        Assert.False(p.ModelMatchesProjectProductType("AS"))

        ' A type the table does not hold matches nothing instead of throwing.
        p.SetProductType(7)
        Assert.Equal("", p.ProductTypeDescription)
        Assert.False(p.ModelMatchesProjectProductType("GR"))
    End Sub

    <Fact>
    Public Sub InchesWaterPressureDropsTheLeadingZero()
        ' The result has two decimals, and the zero is dropped only when the integer part is zero:
        ' 0.996 rounds to 1.00 and keeps its "1", while a negative value keeps its sign, giving
        ' "-.25".
        Assert.Equal(".25", FormatterAndConverter.Format_INWC_Pressure(0.25))
        Assert.Equal("-.25", FormatterAndConverter.Format_INWC_Pressure(-0.25))
        Assert.Equal("1.00", FormatterAndConverter.Format_INWC_Pressure(0.996))
        Assert.Equal("-1.00", FormatterAndConverter.Format_INWC_Pressure(-0.996))
        Assert.Equal("1.50", FormatterAndConverter.Format_INWC_Pressure(1.5))
        ' The overload taking a string and a flag returns an empty string for "0" when the flag is
        ' True.
        Assert.Equal("", FormatterAndConverter.Format_INWC_Pressure("0", True))
    End Sub

    <Fact>
    Public Sub FormatValueConvertsWithTheNCalcFormulaAndDashesSmallValues()
        Dim fields As New DataTable
        ' The column names copy what ScheduleFieldMetaData reads, including the spelling
        ' "UoMIMperial"; all are strings except DashThreshold.
        For Each sCol As String In {"FieldName", "ScheduleType", "FieldLabel", "FieldDescription", "DataType", "StringFormatImperial",
                                    "StringFormatMetric", "UoMIMperial", "UoMMetric", "UoMLabelImperial", "UoMLabelMetric",
                                    "ImperialToMetricFormula", "DashOutput", "TooltipText"}
            fields.Columns.Add(sCol, GetType(String))
        Next
        ' DashThreshold is a Double so the value is compared with it as a number.
        fields.Columns.Add("DashThreshold", GetType(Double))
        Dim row As DataRow = fields.NewRow()
        row("FieldName") = "MaxAirflow" : row("ScheduleType") = "TU" : row("DataType") = "NUMBER"
        row("StringFormatImperial") = "0" : row("StringFormatMetric") = "0.0"
        ' The metric formula is an NCalc expression in x. Traced: 400 becomes Round(400 * 1.699,
        ' 1) = 679.6, shown with the metric format "0.0" as "679.6", while imperial 400 uses "0"
        ' and gives "400". A value of 0, equal to the threshold, prints the DashOutput "-".
        row("ImperialToMetricFormula") = "Round(x * 1.699, 1)" : row("DashThreshold") = 0 : row("DashOutput") = "-"
        fields.Rows.Add(row)

        ' The metadata is assigned directly because the skipped constructor would have loaded it
        ' from the database.
        Dim fc As FormatterAndConverter = WithoutDatabase(Of FormatterAndConverter)()
        fc.MyMetaData = New ScheduleFieldMetaData(fields)
        Assert.Equal("400", fc.FormatValue(400, "MaxAirflow", False, "TU"))
        Assert.Equal("679.6", fc.FormatValue(400, "MaxAirflow", True, "TU"))
        Assert.Equal("-", fc.FormatValue(0, "MaxAirflow", False, "TU"))
        ' A field without metadata passes through as it came.
        Assert.Equal("abc", fc.FormatValue("abc", "Unknown", True, "TU"))
    End Sub

    <Fact>
    Public Sub ConfigStringIsBuiltFromTheOptionTablesAndTheScheduleRow()
        Dim maker As New ConfigStringMaker()   ' no database here: the reference tables stay empty
        ' Rows.Add fills the columns of ModelListTable by position, so the values must follow its
        ' column order; the row ties model M1 to family FAM and product class GR.
        maker.ModelListTable.Rows.Add(1, "M1", "F1", "M1", "GR", "GR", "FAM", "T", "STD", "", 1)
        Dim opts = maker.ConfigDataSet.FloConfigOptions
        ' Options are keyed by family and model. Position gives each segment's place in the
        ' "/"-joined string: 0 Model with default M1, 1 Size with no default and format "I4", 2
        ' Finish with default W.
        opts.Rows.Add("FAM", "M1", 0, "Model", "M1", "", "", False, False, "STRING", "")
        opts.Rows.Add("FAM", "M1", 1, "Size", "", "SIZE", "", True, False, "NUMBER", "I4")
        opts.Rows.Add("FAM", "M1", 2, "Finish", "W", "", "", False, False, "STRING", "")
        ' A row without a position is left out instead of losing the whole default.
        opts.Rows.Add("FAM", "M1", DBNull.Value, "Extra", "X", "", "", False, False, "STRING", "")
        ' The map ties option SIZE of product class GR to the line-item column UnitSize; this is
        ' how MakeConfigFromDataTable finds the value "8" in the row built below.
        maker.ConfigDataSet.FloConfigMap.Rows.Add("GR", "SIZE", "Size", "UnitSize", "False")
        ' Set by hand because the constructor found no tables to load.
        maker.InitializedOK = True
        ' Globals.MyModelManager is shared, and the maker looks models up through it. Its list and
        ' flag are saved here, swapped for the maker's table, and restored in Finally.
        Dim oldList As DataTable = Globals.MyModelManager.ModelListJoin
        Dim oldInit As Boolean = Globals.MyModelManager.Initialized
        Try
            Globals.MyModelManager.ModelListJoin = maker.ModelListTable
            Globals.MyModelManager.Initialized = True

            Dim cfgDefault As ConfigString = maker.MakeDefaultConfig("M1", False, "")
            Assert.True(cfgDefault.FilledDefault)
            ' Traced: Model gives M1, Size has no default and shows "-", Finish gives W, and the
            ' Extra row with no position is skipped.
            Assert.Equal("M1/-/W", cfgDefault.DefaultValue)

            Dim li As New DataTable
            li.Columns.Add("UnitSize", GetType(String))
            Dim cfg As ConfigString = maker.MakeConfigFromDataTable(li.Rows.Add("8"), Nothing, "M1", False)
            ' The row value "8" is formatted with "I4" into "0008" for the Size segment.
            Assert.Equal("M1/0008/W", cfg.Value)
            ' GetCode counts segments from zero, so index 1 of "M1/0008/W" is "0008".
            Assert.Equal("0008", ConfigStringMaker.GetCode(cfg.Value, 1))
        Finally
            Globals.MyModelManager.ModelListJoin = oldList
            Globals.MyModelManager.Initialized = oldInit
        End Try
    End Sub

    <Fact>
    Public Sub PartNumberValidatorFlagsConfigsMatchingAnInvalidPattern()
        Dim invalid As New DataTable
        invalid.Columns.Add("ID", GetType(Integer))
        invalid.Columns.Add("ModelListID", GetType(Integer))
        invalid.Columns.Add("ModelCode", GetType(String))
        invalid.Columns.Add("PartNumber", GetType(String))
        ' The pattern "M1//C|D" is split on "/" with "|" separating alternatives; it belongs to
        ' ModelListID 5.
        invalid.Rows.Add(1, 5, "M1", "M1//C|D")
        Dim v As PartNumberValidator = WithoutDatabase(Of PartNumberValidator)()
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        ' The constructor is skipped, so private fields are set through reflection. A renamed
        ' field makes GetField return Nothing, and SetValue then throws NullReferenceException.
        GetType(PartNumberValidator).GetField("dtInvalidModelConfigs", flags).SetValue(v, invalid)
        GetType(PartNumberValidator).GetField("DelimiterCode", flags).SetValue(v, "/")
        GetType(PartNumberValidator).GetField("DelimiterOr", flags).SetValue(v, "|")
        v.Initialized = True

        Dim models As New DataTable
        models.Columns.Add("ID", GetType(Integer))
        models.Columns.Add("ZenrodorModel", GetType(String))
        models.Columns.Add("Application", GetType(String))
        ' ID 5 matches the invalid row's ModelListID and maps it to model M1 and application STD;
        ' the line items carry the same ModelCode and UnitApplication.
        models.Rows.Add(5, "M1", "STD")
        Dim oldList As DataTable = Globals.MyModelManager.ModelListJoin
        Try
            Globals.MyModelManager.ModelListJoin = models
            Dim li As New DataTable
            For Each sCol As String In {"ConfigString", "ModelCode", "UnitApplication"}
                li.Columns.Add(sCol, GetType(String))
            Next
            li.Columns.Add("ImportFlag", GetType(Boolean))
            ' Flagged: D is one of the alternatives C|D in the third segment, even though the
            ' second segment, B, differs from the empty one in the pattern. The fourth segment, E,
            ' goes beyond the pattern. Replacing D with X breaks the match.
            Assert.False(v.PartNumberSupported(li.Rows.Add("M1/B/D/E", "M1", "STD", True)))
            Assert.True(v.PartNumberSupported(li.Rows.Add("M1/B/X/E", "M1", "STD", True)))
            ' Only imported line items are checked.
            Assert.True(v.PartNumberSupported(li.Rows.Add("M1/B/D/E", "M1", "STD", False)))
        Finally
            Globals.MyModelManager.ModelListJoin = oldList
        End Try
    End Sub

    <Fact>
    Public Sub ModelManagerFindsSupportedModelsAndDescriptions()
        Dim mm As New ModelManager()
        Dim tree As New DataTable
        For Each sCol As String In {"FloModelCode", "ModelDescExtended", "ModelDescShort"}
            tree.Columns.Add(sCol, GetType(String))
        Next
        tree.Rows.Add("F1", "Square plaque diffuser, steel", "Plaque diffuser")
        Dim list As New DataTable
        For Each sCol As String In {"ZenrodorModel", "FloModel", "ProductClass", "FamilyCode", "ModelFamily", "ModelType", "Application"}
            list.Columns.Add(sCol, GetType(String))
        Next
        list.Rows.Add("M1", "F1", "DF", "DF", "FAM", "T", "STD")
        mm.ModelTreeJoin = tree
        mm.ModelListJoin = list
        ' The lookup answers False while Initialized is False, even though M1 is already in the
        ' list.
        Assert.False(mm.IsZenrodorModelSupported("M1"))   ' not initialized yet
        mm.Initialized = True
        Assert.True(mm.IsZenrodorModelSupported("M1"))
        Assert.False(mm.IsZenrodorModelSupported("M9"))
        ' Descriptions are found by product class and FloModelCode together; F9 has no tree row
        ' and gives "".
        Assert.Equal("Square plaque diffuser, steel", mm.GetExtModelDescriptionFromModelCode("DF", "F1"))
        Assert.Equal("Plaque diffuser", mm.GetShortModDescriptionFromModelCode("DF", "F1"))
        Assert.Equal("", mm.GetShortModDescriptionFromModelCode("DF", "F9"))
        Assert.Equal("DF", mm.GetProductClassFromZenrodorModel("M1"))
        ' The reverse lookup goes from FloModel F1 back to its Zenrodor model M1 through the same
        ' list row.
        Assert.Equal("M1", mm.GetZenrodorModelFromFloModel("F1"))
    End Sub

    <Fact>
    Public Sub ErrorAndTraceLogsAreWrittenToTheDataFolder()
        Dim sFolder As String = NewTempFolder()
        Dim sOldData As String = Globals.gDataDirectory
        Try
            Globals.gDataDirectory = sFolder
            ' The test expects Error.log in gDataDirectory holding "*****" followed by the caption
            ' passed last, along with the exception message.
            Globals.HandleException(New InvalidOperationException("disk full"), False, True, "Saving")
            Dim sErrorLog As String = File.ReadAllText(sFolder & "\Error.log")
            Assert.Contains("*****Saving", sErrorLog)
            Assert.Contains("disk full", sErrorLog)

            Dim sTrace As String = sFolder & "\FLO_TraceLog.txt"
            ' Lines are written only between BeginTrace and EndTrace, so the TraceOut after
            ' EndTrace leaves the file unchanged.
            ProgramTracer.BeginTrace()
            ProgramTracer.StartSection()
            ProgramTracer.TraceOut("import started")
            ProgramTracer.EndTrace()
            ProgramTracer.TraceOut("not written")
            Dim sTraceText As String = File.ReadAllText(sTrace)
            Assert.Contains("import started", sTraceText)
            Assert.DoesNotContain("not written", sTraceText)
            ' The trace is trimmed at the next start only when it has grown past the limit.
            ProgramTracer.DeleteTraceIfLarge()
            Assert.True(File.Exists(sTrace))
            ' Appending MaxLogSize ASCII characters, one byte each, pushes the file past the limit
            ' that the first call did not reach.
            File.AppendAllText(sTrace, New String("x"c, CInt(ProgramTracer.MaxLogSize)))
            ProgramTracer.DeleteTraceIfLarge()
            Assert.False(File.Exists(sTrace))
        Finally
            Globals.gDataDirectory = sOldData
            For Each sFile As String In {sFolder & "\Error.log", sFolder & "\FLO_TraceLog.txt"}
                If File.Exists(sFile) Then File.Delete(sFile)
            Next
            Directory.Delete(sFolder, True)
        End Try
    End Sub

End Class
