
''' <summary>
''' The order-file (FloExportSet) export and import settings and field maps, created once at start
''' as Globals.MyExportManager. dsAllTables holds the ProgramData field maps:
''' FloItemFields (ScheduleColumn, FloLIField): the line-item head fields, for every product;
''' FloItemDetailFields (ProductClass, ModelCode, FloLIField, ScheduleColumn, SpecifierLIField,
''' DataType, DefaultValue, ConfigOption): the detail fields of each model;
''' FloConfigOptions (ModelCode, ConfigPosition, ConfigOption): where an option sits in FLOConfig.
''' </summary>
Public Class FloIEManager

    ' Schema version written into the Version table. The importer reads files below 2.0 as
    ' version 1 (all fields on the line item) and 2.0 files get the single-duct move.
    Public ReadOnly Property ExportSetVersion As String = "2.1"
    ' The order file is the XML of the FloExportSet.
    Public ReadOnly Property ExportFileFormat As String = ".xml"
    Public Property ExportFolder As String = Globals.GetExportFolderPath()

    Private _dsAllTables As New DataSet("FloFieldMaps")
    Public ReadOnly Property dsAllTables As DataSet
        Get
            Return _dsAllTables
        End Get
    End Property

    Public Sub New()
        LoadFieldMaps()
    End Sub

    ''' <summary>
    ''' Reads the field maps from ProgramData. A table that cannot be read stays empty (traced), so
    ''' nothing is exported or imported for it.
    ''' </summary>
    Private Sub LoadFieldMaps()
        For Each sTable As String In New String() {"FloItemFields", "FloItemDetailFields", "FloConfigOptions"}
            Dim dt As New DataTable(sTable)
            Try
                Dim ds As DataSet = UtilityFunctions.FillDataSet("SELECT * FROM [" & sTable & "]", My.Settings.ProgramDataConnectionString)
                If ds.Tables.Count > 0 Then
                    dt = ds.Tables(0).Copy()
                    dt.TableName = sTable
                End If
            Catch ex As Exception
                ProgramTracer.TraceOut("FloIEManager.LoadFieldMaps " & sTable & ": " & ex.Message)
            End Try
            _dsAllTables.Tables.Add(dt)
        Next
    End Sub

    ''' <summary>
    ''' The order formats offered in the schedule's export and import lists (filtered there by
    ''' DirectionName, sorted by Order). Format is what StartBasedOnFormat takes.
    ''' </summary>
    Public Shared Function GetOutputTypesTable() As DataTable
        Dim dt As New DataTable("IEOutputs")
        dt.Columns.Add("OutputName", GetType(String))
        dt.Columns.Add("Format", GetType(String))
        dt.Columns.Add("DirectionName", GetType(String))
        dt.Columns.Add("Order", GetType(Integer))
        dt.Rows.Add("Order file (XML)", "LOCALXMLFILE", "Export", 1)
        dt.Rows.Add("Order file (XML)", "LOCALXMLFILE", "Import", 1)
        Return dt
    End Function

    ''' <summary>
    ''' Rows of all tables together; 0 for Nothing.
    ''' </summary>
    Public Shared Function GetDataSetRowCount(ByVal ds As DataSet) As Integer
        Dim iCount As Integer = 0
        If ds IsNot Nothing Then
            For Each dt As DataTable In ds.Tables
                iCount += dt.Rows.Count
            Next
        End If
        Return iCount
    End Function

    ''' <summary>
    ''' One option value of line item ItemID (its Id) in the ItemDetail table.
    ''' </summary>
    Public Shared Sub AddItemDetailRow(ByVal ds As FloExportSet, ByVal ItemID As Integer, ByVal sField As String, ByVal sValue As String)
        Dim dr As DataRow = ds.ItemDetail.NewRow()
        dr("FID") = ItemID
        dr("OptName") = sField
        dr("OptValue") = sValue
        ds.ItemDetail.Rows.Add(dr)
    End Sub

    ''' <summary>
    ''' A model can be exported or imported when detail fields are mapped for it.
    ''' </summary>
    Public Function IsSupportedModel(ByVal sModelCode As String) As Boolean
        If String.IsNullOrEmpty(sModelCode) Then Return False
        Return SafeGetRows(dsAllTables.Tables("FloItemDetailFields"), String.Format("[ModelCode] = '{0}'", sModelCode.Replace("'", "''"))).Length > 0
    End Function

    ''' <summary>
    ''' The detail-field rows of one model of a class whose sKeyColumn is filled.
    ''' </summary>
    Public Function GetItemDetailFields(ByVal sKeyColumn As String, ByVal sProductClass As String, ByVal sModelCode As String) As DataTable
        Dim dtFields As DataTable = dsAllTables.Tables("FloItemDetailFields")
        Dim dtOut As DataTable = dtFields.Clone()
        If dtFields.Columns.Contains(sKeyColumn) Then
            Dim sFilter As String = String.Format("[ProductClass] = '{0}' AND [ModelCode] = '{1}' AND [{2}] IS NOT NULL AND [{2}] <> ''",
                                                  sProductClass.Replace("'", "''"), sModelCode.Replace("'", "''"), sKeyColumn)
            For Each dr As DataRow In SafeGetRows(dtFields, sFilter)
                dtOut.ImportRow(dr)
            Next
        End If
        Return dtOut
    End Function

    ''' <summary>
    ''' The head fields (FloItemFields) and the model's detail fields in one table, each with
    ''' sKeyColumn filled. Columns a map does not have stay empty.
    ''' </summary>
    Public Function GetCombinedItemDetailFields(ByVal sKeyColumn As String, ByVal sProductClass As String, ByVal sModelCode As String) As DataTable
        Dim dtOut As DataTable = GetItemDetailFields(sKeyColumn, sProductClass, sModelCode)
        Dim dtHead As DataTable = dsAllTables.Tables("FloItemFields")
        If dtHead.Columns.Contains(sKeyColumn) Then
            For Each dr As DataRow In SafeGetRows(dtHead, String.Format("[{0}] IS NOT NULL AND [{0}] <> ''", sKeyColumn))
                Dim drNew As DataRow = dtOut.NewRow()
                For Each col As DataColumn In dtHead.Columns
                    If dtOut.Columns.Contains(col.ColumnName) Then drNew(col.ColumnName) = dr(col)
                Next
                dtOut.Rows.Add(drNew)
            Next
        End If
        Return dtOut
    End Function

    ''' <summary>
    ''' The same fields as rows, for the version 1 import, which reads every field off the line item.
    ''' </summary>
    Public Function GetAnFloFieldRows(ByVal sKeyColumn As String, ByVal sProductClass As String, ByVal sModelCode As String) As DataRow()
        Return GetCombinedItemDetailFields(sKeyColumn, sProductClass, sModelCode).Select()
    End Function

    ''' <summary>
    ''' The FLOConfig option a detail field is kept in, or sDefault when none is mapped.
    ''' </summary>
    Public Function ConvertFloLIFieldToConfigOption(ByVal sFloLIField As String, ByVal sDefault As String) As String
        Dim dtFields As DataTable = dsAllTables.Tables("FloItemDetailFields")
        If dtFields.Columns.Contains("ConfigOption") Then
            For Each dr As DataRow In SafeGetRows(dtFields, String.Format("[FloLIField] = '{0}'", sFloLIField.Replace("'", "''")))
                Dim sOption As String = Globals.SafeGet(dr("ConfigOption"), "")
                If sOption <> "" Then Return sOption
            Next
        End If
        Return sDefault
    End Function

    ''' <summary>
    ''' The position of an option in the row's FLOConfig ("/"-separated, 0 = model), or -1.
    ''' </summary>
    Public Function GetFloConfigIndex(ByVal dr As DataRow, ByVal sConfigOption As String) As Integer
        If String.IsNullOrEmpty(sConfigOption) Then Return -1
        Dim sModelCode As String = Globals.SafeGet(dr, "ModelCode")
        Dim drOption As DataRow = SafeGetRow(dsAllTables.Tables("FloConfigOptions"),
                                             String.Format("[ModelCode] = '{0}' AND [ConfigOption] = '{1}'", sModelCode.Replace("'", "''"), sConfigOption.Replace("'", "''")))
        If drOption Is Nothing Then Return -1
        Return Globals.SafeGetInt(drOption("ConfigPosition"), -1)
    End Function

    ''' <summary>
    ''' An order is valid when it was not cancelled, holds line items, each of a supported model,
    ''' and every detail row belongs to one of them. sComments lists what is wrong.
    ''' </summary>
    Public Function ValidateOrder(ByVal dsOrder As FloExportSet, ByRef sComments As String, ByVal bImport As Boolean, ByVal bCancelled As Boolean) As Boolean
        Dim lstErrors As New List(Of String)
        If bCancelled Then
            lstErrors.Add("cancelled by the user")
        ElseIf dsOrder Is Nothing OrElse dsOrder.FloLineItem.Rows.Count = 0 Then
            lstErrors.Add(If(bImport, "the file holds no line items", "no line items to export"))
        Else
            Dim setIds As New HashSet(Of Integer)
            For Each dr As DataRow In dsOrder.FloLineItem.Rows
                Dim sModelCode As String = Globals.SafeGet(dr("ModelCode"), "")
                setIds.Add(Globals.SafeGetInt(dr("Id"), 0))
                If sModelCode = "" Then
                    lstErrors.Add(String.Format("line item {0} has no model", Globals.SafeGet(dr("Id"), "")))
                ElseIf Not IsSupportedModel(sModelCode) Then
                    lstErrors.Add(String.Format("model {0} is not supported", sModelCode))
                End If
            Next
            For Each dr As DataRow In dsOrder.ItemDetail.Rows
                If Not setIds.Contains(Globals.SafeGetInt(dr("FID"), 0)) Then
                    lstErrors.Add(String.Format("option {0} belongs to no line item", Globals.SafeGet(dr("OptName"), "")))
                End If
            Next
        End If
        sComments = String.Join("; ", lstErrors.Distinct())
        Return lstErrors.Count = 0
    End Function

End Class
