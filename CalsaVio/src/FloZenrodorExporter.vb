' Exports selected schedule items to an XML file built from a typed export dataset, doing the work
' on a BackgroundWorker while a modal progress window is shown. StartBasedOnFormat opens the
' window, and the window's Loaded event starts the worker. On the worker thread, rows are reloaded
' from the user database, unsupported models are removed, and line items, detail rows, version and
' project rows are built. The completion handler then validates the order, asks the user where to
' save it and writes the XML. Counters, the WorkerCancelled and FinishedSuccessfully flags, the
' worker and dsOrderOut are fields shared by the worker thread, the UI thread and the messenger
' cancel handler, so one instance runs one export at a time.
Imports SpreadsheetGear
Imports System.Data
Imports System.IO
Imports GalaSoft.MvvmLight.Messaging
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Input
Public Class FloZenrodorExporter
    ''' <summary>
    ''' Holds the upper-cased format last passed to StartBasedOnFormat.
    ''' </summary>
    Private _SelectedFormat As String
    Public Property SelectedFormat() As String
        Get
            Return _SelectedFormat
        End Get
        Set(ByVal Value As String)
            _SelectedFormat = Value
        End Set
    End Property

    'extracted set of schedule items ready for validity check and export
    Private dsScheduleItems As DataSet

    'Main dataset
    Private dsOrderOut As FloExportSet

    'For progress tracking
    Protected worker As BackgroundWorker
    ''' <summary>
    ''' Modal progress window. Its Loaded event starts the worker, and the completion, error and
    ''' cancel paths close it with a dialog result.
    ''' </summary>
    Protected ucProgress As ucProgressWindow
    ''' <summary>
    ''' View model handed to the window. Progress text does not go through it here; it is sent with
    ''' the messenger in Worker_ProgressChanged.
    ''' </summary>
    Protected vmProgress As ProgressWindowViewModel

    'track the success of the export
    Public FinishedSuccessfully As Boolean

    'track user cancel of the export
    Public WorkerCancelled As Boolean
    Public bTestMode As Boolean


    Public StopImportOnError As Boolean

    Public ShowProgressWindow As Boolean

    'Progress is a percentage, process length is in terms of number of project items
    '  iNumItemsToProcess is used as Max value and decimalProgressDelta as increment
    Private iNumItemsToProcess As Integer
    ''' <summary>
    ''' Counts every schedule row visited in GenerateExportDataset, including rows with an invalid
    ''' product or an unfilled item, so a full run ends with it equal to iNumItemsToProcess.
    ''' </summary>
    Private iNumItemsProcessed As Integer
    ''' <summary>
    ''' Percent per row, 100 / iNumItemsToProcess: 8 rows give 12.5, so after row 3 the report is
    ''' Convert.ToInt32(37.5) = 38, and row 8 reports 100.
    ''' </summary>
    Private dcProgressDelta As Decimal

    'Error Logger
    Public ErrorLogger As List(Of String)

    Public Sub New()
        ' The registration lasts for the instance, and HandleCancelTracking reacts only to
        ' messages whose Process names an export.
        Messenger.Default.Register(Of CancelProgressTracking)(Me, AddressOf HandleCancelTracking)
    End Sub

    ''' <summary>
    ''' A null or empty format does nothing, not even the cursor reset. The format is upper-cased,
    ''' so "localXmlFile" also matches, and only LOCALXMLFILE starts an export; REMOTE and other
    ''' values go straight to the cursor reset.
    ''' </summary>
    Public Sub StartBasedOnFormat(ByVal sFormat As String, ByVal dsItems As DataSet)
        If (Not String.IsNullOrEmpty(sFormat)) Then
            SelectedFormat = sFormat.ToUpper()
            ' Stored in a field because the worker thread reads it later, through
            ' ProcessExport_Threaded.
            dsScheduleItems = dsItems
            Select Case SelectedFormat
                Case "LOCALXMLFILE"
                    ' Returns only after the progress window closes, because the window is shown
                    ' with ShowDialog.
                    RunExportLocally_Threaded()
                Case "REMOTE"
                Case Else

            End Select

            ' Runs after the export dialog and any save dialog have closed, so a wait cursor set
            ' by the caller stays in place until then.
            Mouse.OverrideCursor = Nothing
        End If
    End Sub

    Public Sub RunExportLocally_Threaded()
        ' Counters, flags and the error log are reset at the start of each run, so a reused
        ' instance carries nothing over from an earlier export.
        iNumItemsProcessed = 0
        iNumItemsToProcess = 0
        FinishedSuccessfully = False
        WorkerCancelled = False
        ErrorLogger = New List(Of String)
        ' Display text for the window only; the real file path is chosen later in SaveOrderToFile.
        Dim sOutputFile As String = "Exporting Items To File"

        vmProgress = New ProgressWindowViewModel()
        vmProgress.ProcessName = "FLO EXPORT"
        ucProgress = New ucProgressWindow(vmProgress, sOutputFile)
        ' The worker starts only once the window has loaded, so progress reports and Close calls
        ' from the handlers always reach a window that is already shown.
        AddHandler ucProgress.Loaded, Sub(x, y)
                                          Me.InitializeWorker(sender:=Me, win:=ucProgress)
                                      End Sub

        ucProgress.ShowButtons(False, True)
        ucProgress.SetCompactSize()
        'show the progress window
        ucProgress.ShowDialog()

    End Sub

    ''' <summary>
    ''' Runs on the worker thread through Worker_DoWork. Its result reaches the UI thread only
    ''' through the dsOrderOut field and the counters.
    ''' </summary>
    Public Sub ProcessExport_Threaded()
        ' Full rows are reloaded from the database, because the incoming set is used only for
        ' table names and IDs.
        Dim dsItems As DataSet = GetExportedItemsSet(dsScheduleItems)
        Dim sProjectName As String = String.Empty
        Dim sReportTitle As String = String.Empty
        'remove all unsupported models here 

        RemoveUnsupportedItems(dsItems)

        ' Counted after unsupported rows are removed, so progress and the "No valid items" check
        ' reflect only rows that can be exported.
        iNumItemsToProcess = FloIEManager.GetDataSetRowCount(dsItems)
        If iNumItemsToProcess > 0 Then
            ' Guarded so that an empty set never divides by zero; dcProgressDelta keeps its
            ' earlier value but is not used when the count is zero.
            dcProgressDelta = 100 / iNumItemsToProcess
        End If
        ' Reports 0 first, so the window shows "Exported 0/N" before the first row is processed.
        worker.ReportProgress(0)
        If iNumItemsToProcess > 0 Then
            ' With no rows the field keeps its previous value; Worker_Completed tests the count
            ' first and reports that no valid items were found without reading it.
            dsOrderOut = GenerateExportDataset(dsItems)
        End If
    End Sub
    ''' <summary>
    ''' Each input table name is taken as a database table name, and only the ID column of the input
    ''' rows is used. The result holds, for each non-empty database table, a table of the same
    ''' schema and name containing the database rows whose ID matches, in input row order.
    ''' </summary>
    Private Function GetExportedItemsSet(selectedItemsIn As DataSet) As DataSet
        'this method unpacks each project table into a dataset
        Dim dsOrderOut As New DataSet()
        Dim dsTempOrder As New DataSet()
        Try
            For Each dt As DataTable In selectedItemsIn.Tables
                ' Closing brackets are doubled so the name stays one bracketed identifier: a table
                ' named A]B becomes [A]]B].
                Dim sQuery As String = "SELECT * FROM [" & dt.TableName.Replace("]", "]]") & "]"
                Dim sConnection As String = My.Settings.UserDataConnectionString
                dsTempOrder = UtilityFunctions.FillDataSet(sQuery, sConnection)

                ' A table that is empty in the database is left out of the result entirely.
                If Not UtilityFunctions.IsDatasetEmpty(dsTempOrder) Then
                    ' Clone copies the schema without rows, so only the matched rows are added
                    ' below.
                    Dim dtWorkingTable As DataTable = dsTempOrder.Tables(0).Clone
                    dtWorkingTable.TableName = dt.TableName
                    For Each dr As DataRow In dt.Rows
                        ' A missing or non-numeric ID becomes 0, so the row looks for ID = 0. Zero
                        ' matches or more than one match skip the input row.
                        Dim drGet() As DataRow = dsTempOrder.Tables(0).Select("ID = " & Globals.SafeGetInt(dr("ID"), 0))
                        If drGet.Length = 1 Then
                            dtWorkingTable.Rows.Add(drGet(0).ItemArray)
                        End If
                    Next
                    dsOrderOut.Tables.Add(dtWorkingTable)
                End If

            Next dt
        Catch ex As Exception
            ' Rethrown unchanged; on the worker thread it arrives as e.Error in the
            ' RunWorkerCompleted handler, which closes the window and reports it.
            Throw
        End Try

        Return dsOrderOut
    End Function
    ''' <summary>
    ''' Works on the tables in place. Every row must have a ModelCode column, and a null code is
    ''' tested as an empty string.
    ''' </summary>
    Private Sub RemoveUnsupportedItems(ByRef dsOrderIn As DataSet)
        For Each dt As DataTable In dsOrderIn.Tables
            Dim iRowsCount As Integer = dt.Rows.Count
            'modifying datatable contents while iterating forward in enumeration causes problems
            ' which is why we are looping backwards using a counter via objects
            For i As Integer = iRowsCount - 1 To 0 Step -1
                Dim dr As DataRow = dt.Rows(i)
                Dim sModelCode As String = Globals.SafeGet(dr("ModelCode"), "")
                If Not Globals.MyExportManager.IsSupportedModel(sModelCode) Then
                    ' Delete only marks the row; the AcceptChanges below removes marked rows, so
                    ' later counts and enumerations no longer see them.
                    dr.Delete()
                End If
            Next i
            ' Without this, deleted rows would stay in Rows and a later read of their fields would
            ' throw.
            dt.AcceptChanges()
        Next dt
    End Sub

#Region "Item Creators"

    ''' <summary>
    ''' Always returns an item; Filled is set only when there is a schedule row and the product is
    ''' valid. GenerateExportDataset saves an item only when Filled is True.
    ''' </summary>
    Public Function MakeFloItem(ByVal dsOrder As DataSet, ByVal drSchedule As DataRow, ByVal product As ProductInformation) As FloLineItemEx
        Dim FloLI As New FloLineItemEx(dsOrder)
        If ((drSchedule IsNot Nothing) AndAlso product.Valid) Then
            FloLI.Filled = FillFloItem(FloLI, drSchedule, product)
        End If
        Return FloLI
    End Function
    ''' <summary>
    ''' Walks the FloItemFields map, in which each row pairs a schedule column with an item field. A
    ''' few item fields take values from the product or the clock instead of the schedule row.
    ''' Returns True as soon as any field was counted, so a map where only DATEADDED exists on the
    ''' item still yields a filled item.
    ''' </summary>
    Private Function FillFloItem(ByRef FloLI As FloLineItemEx, ByVal drInputItem As DataRow, ByVal product As ProductInformation) As Boolean
        'It (will) fill everything, except the detail fields (the name too?), which will be filled/created elsewhere

        'For Flo Head fields from ProductInformation, we believe we will perform data validation (for now since we have no user-selected model code for doors, grilles, or swirl diffusers)
        Dim dtScheduleFields As DataTable = Globals.MyExportManager.dsAllTables.Tables("FloItemFields")
        Dim colsAll As DataColumnCollection = FloLI.Row.Table.Columns
        Dim drFloItem As DataRow = FloLI.Row
        Dim sScheduleColumn As String
        Dim sFloLIField As String
        Dim iCount As Integer = 0
        Dim lstMissing As New List(Of String)

        For Each drF As DataRow In dtScheduleFields.Rows
            sScheduleColumn = Globals.SafeGet(drF.Item("ScheduleColumn"), "")
            sFloLIField = Globals.SafeGet(drF.Item("FloLIField"), "").ToUpper()
            ' A mapped field that the item table lacks is recorded as missing and skipped.
            If (drFloItem.Table.Columns.Contains(sFloLIField)) Then
                Select Case sFloLIField
                    Case "DATEADDED"
                        ' Set from the current time with the global format provider; the schedule
                        ' column is ignored.
                        drFloItem.Item(sFloLIField) = Now.ToString(Globals.GlobalizationProvider)
                        iCount += 1
                    Case "FAMILYCODE"
                        drFloItem.Item(sFloLIField) = product.FamilyCode
                        iCount += 1
                    Case "MODELFAMILY"
                        drFloItem.Item(sFloLIField) = product.ModelFamily
                        iCount += 1
                    Case "PRODUCTCLASS"
                        drFloItem.Item(sFloLIField) = product.ProductClass
                        iCount += 1
                    Case "SPECQTY"
                        ' Always read from the Quantity column, whatever ScheduleColumn the map
                        ' row names.
                        If (drInputItem.Table.Columns.Contains("Quantity")) Then
                            drFloItem.Item(sFloLIField) = drInputItem.Item("Quantity")
                            iCount += 1
                        Else
                            lstMissing.Add(sScheduleColumn)
                        End If
                    Case Else
                        If (drInputItem.Table.Columns.Contains(sScheduleColumn)) Then
                            ' Null or empty schedule values leave the item field as it was, yet
                            ' they still count toward a filled result.
                            If Globals.SafeGet(drInputItem.Item(sScheduleColumn), "") <> String.Empty Then
                                drFloItem.Item(sFloLIField) = drInputItem.Item(sScheduleColumn)
                            End If
                            iCount += 1
                        Else
                            lstMissing.Add(sFloLIField)
                        End If
                End Select

            Else
                lstMissing.Add(sFloLIField)
            End If
        Next drF
        Dim iFilled As Boolean
        If iCount > 0 Then
            iFilled = True
        Else
            iFilled = False
        End If
        Return iFilled
    End Function

    ''' <summary>
    ''' Dispatches by product class: TU uses one filler, GR, DF and SL use the other, and any other
    ''' class returns False. DirectCast throws InvalidCastException unless dsOrder is really a
    ''' FloExportSet.
    ''' </summary>
    Public Function PopulateFloItemDetails(ByVal dsOrder As DataSet, ByVal dr As DataRow, ByVal product As ProductInformation, ByVal ItemID As Integer) As Boolean
        Dim bRes As Boolean = False

        If dr IsNot Nothing AndAlso product.Valid Then
            Select Case product.ProductClass
                Case "TU"
                    bRes = FillTUItemDetails(DirectCast(dsOrder, FloExportSet), dr, product, ItemID)
                Case "GR", "DF", "SL"
                    bRes = FillGRDItemDetails(DirectCast(dsOrder, FloExportSet), dr, product, ItemID)

            End Select
        End If
        Return bRes
    End Function

    ''' <summary>
    ''' For each detail field listed for this class and model, a detail row (ItemID, upper-cased
    ''' field name, value) is added when the schedule row holds a non-empty value in the mapped
    ''' column.
    ''' </summary>
    Private Function FillTUItemDetails(ByVal dsOrder As FloExportSet, ByVal drScheduleItem As DataRow, ByVal product As ProductInformation, ByVal ItemID As Integer) As Boolean
        Dim dtDetailFields As DataTable = Globals.MyExportManager.GetItemDetailFields("FloLIField", product.ProductClass, product.ZenrodorModelCode)
        Dim sScheduleColumn As String
        Dim sFloLIField As String
        Dim sFLOFieldUpper As String
        Dim iCount As Integer = 0
        Dim bFound As Boolean
        Dim sFieldVal As String
        Dim lstMissing As New List(Of String)
        For Each drF As DataRow In dtDetailFields.Rows
            sScheduleColumn = Globals.SafeGet(drF.Item("ScheduleColumn"), "")
            sFloLIField = Globals.SafeGet(drF.Item("FloLIField"), "")
            sFLOFieldUpper = sFloLIField.ToUpper()
            sFieldVal = String.Empty
            bFound = False
            If drScheduleItem.Table.Columns.Contains(sScheduleColumn) Then
                If Globals.SafeGet(drScheduleItem.Item(sScheduleColumn), "") <> String.Empty Then
                    sFieldVal = drScheduleItem(sScheduleColumn)
                    bFound = True
                End If
                ' Present but empty columns are counted, so the result can be True even when no
                ' detail row was added.
                iCount += 1
            Else
                lstMissing.Add(sFloLIField)
            End If

            If bFound Then
                FloIEManager.AddItemDetailRow(dsOrder, ItemID, sFLOFieldUpper, sFieldVal)
            End If
        Next drF
        Dim iMissingCount As Integer = lstMissing.Count

#If DEBUG Then
        ' Compiled only in DEBUG builds and written to the debug output, not the error log.
        Debug.Print("Fields Found:" & iCount.ToString & ", Missing:" & iMissingCount.ToString)
#End If

        Dim bFilled As Boolean
        If iCount > 0 Then
            bFilled = True
        Else
            bFilled = False
        End If
        Return bFilled

    End Function

    ''' <summary>
    ''' Fills detail rows in priority order. EXTRACONFIGPARAM and fields with no schedule or
    ''' specifier column are read from the FLOConfig string, falling back to the map row's
    ''' DefaultValue. Every other field is read from its schedule column. Config-driven fields count
    ''' as found even when neither source gives a value.
    ''' </summary>
    Private Function FillGRDItemDetails(ByVal dsOrder As FloExportSet, ByVal drScheduleItem As DataRow, ByVal product As ProductInformation, ByVal ItemID As Integer) As Boolean
        Dim dtDetailFields As DataTable = Globals.MyExportManager.GetItemDetailFields("FloLIField", product.ProductClass, product.ZenrodorModelCode)
        Dim sScheduleColumn As String
        Dim sFloLIField As String
        Dim sDataType As String
        Dim sDefaultValue As String
        Dim iCount As Integer = 0
        Dim bFound As Boolean
        Dim sFieldVal As String
        Dim lstMissing As New List(Of String)
        ' Built once per call from the same field list that the loop walks.
        Dim lstExclusiveFLOConfigFields As HashSet(Of String) = GetExclusiveFLOConfigFields(dtDetailFields)
        For Each drF As DataRow In dtDetailFields.Rows
            sScheduleColumn = Globals.SafeGet(drF.Item("ScheduleColumn"), "")
            sFloLIField = Globals.SafeGet(drF.Item("FloLIField"), "").ToUpper()
            sDataType = Globals.SafeGet(drF.Item("DataType"), "")
            sDefaultValue = Globals.SafeGet(drF.Item("DefaultValue"), "")
            sFieldVal = String.Empty
            bFound = False
            ' Tested before the schedule-column branch, so this field is always read from the
            ' configuration even if the map gives it a schedule column.
            If sFloLIField = "EXTRACONFIGPARAM" Then
                'GRD-flanges
                'ocTU-Options-hookup and screens
                'MAT-EC screens

                Dim oFloConfigValue As Object = ExtractFloConfigValue(drScheduleItem, sDataType, sFloLIField)
                ' For bool fields the value comes back as "True" or "False" whenever the index is
                ' in range, so DefaultValue is used only when the index is out of range or the
                ' part is empty.
                If Not String.IsNullOrEmpty(oFloConfigValue) Then
                    sFieldVal = oFloConfigValue
                    bFound = True
                Else
                    If Not String.IsNullOrEmpty(sDefaultValue) Then
                        sFieldVal = sDefaultValue
                        bFound = True
                    End If
                End If
                iCount += 1

            ElseIf lstExclusiveFLOConfigFields.Contains(sFloLIField) Then
                'use a hashset to store all DB Fields where ScheduleColumn is empty AND SpecifierLIField is empty
                'these fields should effectively be ICP-entered or set to "Default"

                Dim oFloConfigValue As Object = ExtractFloConfigValue(drScheduleItem, sDataType, sFloLIField)
                If Not String.IsNullOrEmpty(oFloConfigValue) Then
                    sFieldVal = oFloConfigValue
                    bFound = True
                Else
                    If Not String.IsNullOrEmpty(sDefaultValue) Then
                        sFieldVal = sDefaultValue
                        bFound = True
                    End If
                End If

                iCount += 1

            ElseIf drScheduleItem.Table.Columns.Contains(sScheduleColumn) Then
                If Globals.SafeGet(drScheduleItem.Item(sScheduleColumn), "") <> String.Empty Then
                    sFieldVal = drScheduleItem(sScheduleColumn)
                    bFound = True
                End If
                iCount += 1
            Else
                ' A field that is neither config-driven nor backed by an existing schedule column
                ' adds no detail row.
                lstMissing.Add(sFloLIField)
            End If

            If bFound Then
                ' The field name here is already upper-cased, matching what the TU filler writes.
                FloIEManager.AddItemDetailRow(dsOrder, ItemID, sFloLIField, sFieldVal)
            End If

        Next drF
        Dim iMissingCount As Integer = lstMissing.Count

#If DEBUG Then
        Debug.Print("Fields Found:" & iCount.ToString & ", Missing:" & iMissingCount.ToString)
#End If

        Dim bFilled As Boolean
        If iCount > 0 Then
            bFilled = True
        Else
            bFilled = False
        End If
        Return bFilled
    End Function

    ''' <summary>
    ''' Collects upper-cased field names whose ScheduleColumn and SpecifierLIField are both empty or
    ''' null; these can only come from the configuration string or a default.
    ''' </summary>
    Public Function GetExclusiveFLOConfigFields(ByVal dtFields As DataTable) As HashSet(Of String)
        Dim lstExclusiveFields As New HashSet(Of String)
        For Each drF As DataRow In dtFields.Rows
            Dim sFloLIField As String = Globals.SafeGet(drF.Item("FloLIField"), "").ToUpper()
            Dim sScheduleColumnField As String = Globals.SafeGet(drF.Item("ScheduleColumn"), "")
            Dim sSpecifierLIField As String = Globals.SafeGet(drF.Item("SpecifierLIField"), "")

            If sScheduleColumnField = String.Empty AndAlso sSpecifierLIField = String.Empty Then
                If Not lstExclusiveFields.Contains(sFloLIField) Then
                    lstExclusiveFields.Add(sFloLIField)
                End If
            End If
        Next
        Return lstExclusiveFields
    End Function

    ''' <summary>
    ''' FLOConfig is a slash-separated list, and the export manager gives the position of this
    ''' field's option within it. The test reduces to 0 &lt; index &lt; part count. For "A/B/C",
    ''' index 2 gives "C", while index 0, a negative index or index 3 give "".
    ''' </summary>
    Private Function ExtractFloConfigValue(ByVal dr As DataRow, ByVal sDataType As String, ByVal sFieldName As String) As String
        Dim sConfigOption As String = Globals.MyExportManager.ConvertFloLIFieldToConfigOption(sFieldName, "")
        Dim iConfigIndex As Integer = Globals.MyExportManager.GetFloConfigIndex(dr, sConfigOption)
        Dim sAllConfig As String = Globals.SafeGet(dr("FLOConfig"), "")
        ' Splitting an empty or null config gives one empty element, so every index above 0 is out
        ' of range.
        Dim arrAllConfig() As String = sAllConfig.Split("/"c)
        Dim oVal As Object = ""
        If iConfigIndex >= 0 AndAlso arrAllConfig.Length > 0 AndAlso iConfigIndex > 0 AndAlso iConfigIndex < arrAllConfig.Length Then
            If sDataType = "bool" Then
                ' The part is parsed as a Boolean with False as the fallback; on return it becomes
                ' "True" or "False".
                oVal = Globals.SafeGetBln(arrAllConfig(iConfigIndex), False)
            Else
                oVal = Globals.SafeGet(arrAllConfig(iConfigIndex), "")
            End If
        End If
        Return oVal
    End Function

#End Region

    ''' <summary>
    ''' Cleared first so the set always holds exactly one version row, stamped with the export
    ''' schema version, the fixed creator "FLO" and the product version.
    ''' </summary>
    Public Sub FillVersionTable(ByVal dsOrder As FloExportSet)
        If dsOrder IsNot Nothing Then
            dsOrder.Version.Clear()
            Dim drVersion As FloExportSet.VersionRow = dsOrder.Version.NewVersionRow
            drVersion.Item("SchemaVersion") = Globals.MyExportManager.ExportSetVersion
            drVersion.Item("CreatorApp") = "FLO"
            drVersion.Item("AppVersion") = Globals.ProductVersion
            dsOrder.Version.AddVersionRow(drVersion)
            dsOrder.AcceptChanges()
        End If
    End Sub
    ''' <summary>
    ''' Writes the single project row. The product type defaults to "AIR" unless the current
    ''' project's product-type description matches a row in its ProductTypes table.
    ''' </summary>
    Public Sub FillProjectTable(ByVal dsOrder As FloExportSet)
        If dsOrder IsNot Nothing Then

            Dim sProductTypeZenrodor As String = "AIR"
            'Filter on the column to find the zenrodor code (IE "AIR")
            'Get the code from the project table
            Dim filter As String = String.Format("[Description] = '{0}'", Globals.gCurrentProject.ProductTypeDescription.Replace("'", "''"))
            ' Single quotes are doubled for the filter syntax, so a description O'Neil is matched
            ' as 'O''Neil'.
            Dim drProdType As DataRow = UtilityFunctions.SafeGetRow(Globals.gCurrentProject.ProductTypes, filter)
            ' A matching row replaces "AIR" even when its ZenrodorDescription is empty.
            If drProdType IsNot Nothing Then
                sProductTypeZenrodor = Globals.SafeGet(drProdType.Item("ZenrodorDescription"), "")
            End If

            dsOrder.Project.Clear()
            Dim drProject As FloExportSet.ProjectRow = dsOrder.Project.NewProjectRow
            drProject.Item("ProjectName") = Globals.gCurrentProject.ProjectDisplay
            drProject.Item("ProductType") = sProductTypeZenrodor
            ' Short date text follows the current culture, so the same project can give different
            ' strings on different machines.
            drProject.Item("DateCreated") = Globals.gCurrentProject.CreatedDate.ToShortDateString
            dsOrder.Project.AddProjectRow(drProject)
            dsOrder.AcceptChanges()

        End If
    End Sub

    ''' <summary>
    ''' The parameter and the local set shadow the fields of the same names; the caller stores the
    ''' result in the field. Each row needs ModelCode and FloModel columns.
    ''' </summary>
    Private Function GenerateExportDataset(ByVal dsScheduleItems As DataSet) As FloExportSet
        Dim dsOrderOut As New FloExportSet
        For Each dt As DataTable In dsScheduleItems.Tables
            For Each dr As DataRow In dt.Rows
                Dim sModelCode As String = Globals.SafeGet(dr("ModelCode"), "")
                Dim sFloModel As String = Globals.SafeGet(dr("FloModel"), "")

                Dim product As ProductInformation = Globals.MyModelManager.FindProduct(sModelCode, sFloModel)
                If product.Valid Then
                    Dim FloLi As FloLineItemEx = MakeFloItem(dsOrderOut, dr, product)
                    If (FloLi.Filled) Then
                        ' Save gives the row its Id, which the next line reads to link the detail
                        ' rows to the item.
                        FloLi.Save(dsOrderOut)
                        Dim iNewItemID As Integer = Globals.SafeGetInt(FloLi.Row("Id"), 0)

                        ' The result is ignored, so an item is kept even if it gets no detail
                        ' rows.
                        PopulateFloItemDetails(dsOrderOut, dr, product, iNewItemID)
                    End If
                End If

                ' Counted whether or not an item was produced, so progress always moves one row
                ' per row.
                iNumItemsProcessed += 1

                ' A local copy is taken because HandleCancelTracking, on the UI thread, can set
                ' the field to Nothing. WorkerCancelled is tested first so OrElse stops before
                ' touching a missing worker.
                Dim bgWorker As BackgroundWorker = worker
                If (WorkerCancelled OrElse bgWorker.CancellationPending) Then
                    ' Returns Nothing with no version or project rows; the cancel checks in
                    ' Worker_Completed and SaveOrderToFile keep this result from being saved.
                    Return Nothing
                End If

                If iNumItemsToProcess > 0 AndAlso bgWorker IsNot Nothing Then
                    bgWorker.ReportProgress(Convert.ToInt32(iNumItemsProcessed * dcProgressDelta))
                End If
            Next dr
        Next dt

        ' Version and project rows are added only after every item row is done, that is, only for
        ' runs that were not cancelled.
        FillVersionTable(dsOrderOut)
        FillProjectTable(dsOrderOut)
        Return dsOrderOut
    End Function
    Private Function WriteOrderToFile(ByVal ds As FloExportSet, ByVal sFilePath As String)
        ' Any existing file is removed first. Failures reach the caller, which removes a partial
        ' file and reports the error.
        UtilityFunctions.DeleteFile(sFilePath)
        ds.AcceptChanges()
        ds.WriteXml(sFilePath)
        Return True
    End Function
    ''' <summary>
    ''' Acts only after Worker_Completed has set FinishedSuccessfully and the run has not been
    ''' cancelled. It opens while the progress window is still up, because Worker_Completed closes
    ''' that window afterwards.
    ''' </summary>
    Private Sub SaveOrderToFile(ByVal dsOrder As FloExportSet)
        If FinishedSuccessfully AndAlso (Not WorkerCancelled) AndAlso worker IsNot Nothing Then
            Dim sfd As New Microsoft.Win32.SaveFileDialog()
            Dim bResSave As Boolean = False
            Dim sFileFormat As String = Globals.MyExportManager.ExportFileFormat
            sfd.Title = "Save items to export file"
            ' With a format of ".ext", the filter reads "Export Files(*.ext)|*.ext|All
            ' Files(*.*)|*.*", so the format is expected to carry its own dot.
            sfd.Filter = String.Format("Export Files(*{0})|*{0}|All Files(*.*)|*.*", sFileFormat)
            ' A missing folder leaves the dialog's default start location.
            If Directory.Exists(Globals.MyExportManager.ExportFolder) Then
                sfd.InitialDirectory = Globals.MyExportManager.ExportFolder
            End If
            Dim sFilePath As String = GetExportFileName()
            sfd.FileName = sFilePath

            Try
                ' ShowDialog returns Nothing-able Boolean; Value is False when the user cancels,
                ' and any exception from the dialog is also treated as no save.
                bResSave = sfd.ShowDialog().Value
            Catch ex As Exception
                bResSave = False
            End Try
            ' If the user cancels the dialog, no file is written and no error is logged, so the
            ' progress window still closes with OK.
            If bResSave Then
                Try
                    sFilePath = sfd.FileName
                    WriteOrderToFile(dsOrder, sFilePath)
                Catch ex As Exception
                    ' Removes any partly written file before the error is reported.
                    UtilityFunctions.DeleteFile(sFilePath)
                    Globals.HandleException(ex, True, True, "")
                End Try
            End If

        End If
    End Sub

    ''' <summary>
    ''' The timestamp uses hyphens instead of colons, which are not allowed in Windows file names,
    ''' so the suggested name is the project name, a space, a 19-character timestamp and the export
    ''' format.
    ''' </summary>
    Private Function GetExportFileName() As String
        Dim sShortName As String = String.Empty
        Dim sFileFormat As String = Globals.MyExportManager.ExportFileFormat
        Dim sFilePath As String = GetShortenedProjectName() & " " & String.Format("{0:yyyy-MM-dd HH-mm-ss}", Date.Now()) & sFileFormat
        Return sFilePath
    End Function

    ''' <summary>
    ''' Names over 220 characters are cut, so the suggested name stays within 240 characters plus
    ''' the format. A null or empty name becomes "Project Untitled".
    ''' </summary>
    Private Function GetShortenedProjectName() As String

        Const MAX_CHAR As Integer = 220
        Dim sProjectName As String = Globals.SafeGet(Globals.gCurrentProject.ProjectDisplay, "")
        If String.IsNullOrEmpty(sProjectName) Then
            sProjectName = "Project Untitled"
        ElseIf sProjectName.Length > MAX_CHAR Then
            sProjectName = sProjectName.Substring(0, MAX_CHAR)
        End If
        Return sProjectName
    End Function

#Region "Background Worker"
    ''' <summary>
    ''' A new worker is created for every run. It is started from the window's Loaded event on the
    ''' UI thread, so BackgroundWorker raises ProgressChanged and RunWorkerCompleted back on that
    ''' thread, where touching the window is allowed.
    ''' </summary>
    Public Sub InitializeWorker(ByVal sender As Object, ByVal win As Window)
        worker = New BackgroundWorker()
        AddHandler worker.DoWork, Sub(newSender, e)

                                      Worker_DoWork(worker, win)
                                  End Sub
        AddHandler worker.RunWorkerCompleted, Sub(newSender, e)
                                                  ' An exception from the worker, such as a database
                                                  ' failure rethrown in GetExportedItemsSet, closes
                                                  ' the window with No and is reported. If the run was
                                                  ' cancelled, the error is not reported and
                                                  ' Worker_Completed runs instead.
                                                  If e.Error IsNot Nothing AndAlso Not WorkerCancelled Then
                                                      FinishedSuccessfully = False
                                                      If ucProgress IsNot Nothing Then
                                                          ucProgress.MyDialogResult = MessageBoxResult.No
                                                          ucProgress.Close()
                                                      End If
                                                      Globals.HandleException(e.Error, True, True, "")
                                                  Else
                                                      Worker_Completed(worker, win)
                                                  End If
                                              End Sub
        AddHandler worker.ProgressChanged, Sub(newSender, e)
                                               Worker_ProgressChanged(win, e)
                                           End Sub
        ' Both flags are set before RunWorkerAsync; otherwise ReportProgress and CancelAsync throw
        ' InvalidOperationException.
        worker.WorkerReportsProgress = True
        worker.WorkerSupportsCancellation = True
        worker.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' The arguments are not used; cancellation reaches the work loop through the WorkerCancelled
    ''' flag and the worker's CancellationPending.
    ''' </summary>
    Public Sub Worker_DoWork(ByVal newWorker As BackgroundWorker, ByVal win As Window)
        ProcessExport_Threaded()
    End Sub

    ''' <summary>
    ''' The text is built from the shared counters rather than from the event, for example "Exported
    ''' 3/8 line items." with 38 percent, and sent to every recipient registered for
    ''' ProgressChangedMessage.
    ''' </summary>
    Public Sub Worker_ProgressChanged(ByVal win As Window, ByVal e As ProgressChangedEventArgs)
        If (Not ucProgress Is Nothing) Then
            Dim sMessage As String = String.Empty
            Dim sSubMessage As String = String.Empty
            sMessage = String.Format("Exported {0}/{1} line items.", iNumItemsProcessed, iNumItemsToProcess)
            Dim vmMessage As New ProgressChangedMessage(sMessage, e.ProgressPercentage, sSubMessage)
            Messenger.Default.Send(Of ProgressChangedMessage)(vmMessage)
        End If
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after the work finishes. A validated order goes to the save dialog.
    ''' Otherwise the reason is logged, and the window is closed with No plus a warning box when
    ''' anything was logged, or with OK when the log is empty.
    ''' </summary>
    Private Sub Worker_Completed(ByVal newWorker As BackgroundWorker, ByVal win As Window)
        Dim sError As String = ""

        If iNumItemsToProcess > 0 Then
            Dim sComments As String = ""
            ' Saving needs validation to pass, no cancel flag, a worker still present and no
            ' cancellation pending. The worker is Nothing after HandleCancelTracking runs, so a
            ' cancelled run never saves.
            If Globals.MyExportManager.ValidateOrder(dsOrderOut, sComments, False, WorkerCancelled) AndAlso (Not WorkerCancelled) AndAlso worker IsNot Nothing AndAlso (Not worker.CancellationPending) Then
                FinishedSuccessfully = True
                SaveOrderToFile(dsOrderOut)
            Else
                ' A failed validation that gives no comments logs nothing, so the window closes
                ' with OK.
                If Not String.IsNullOrEmpty(sComments) Then
                    sError = "Export cancelled." & vbNewLine
                    sError += "Error: " & sComments & "."
                End If
            End If
        Else
            sError = "Export cancelled." & vbNewLine
            sError += "No valid items found for export!"
        End If
        If Not String.IsNullOrEmpty(sError) Then
            FinishedSuccessfully = False
            ErrorLogger.Add(sError)
            Globals.HandleException(sError, False, True, "Flo Exporter Error")
        End If
        If Not ucProgress Is Nothing Then
            ' The window is closed before the message box, so the warning does not appear over the
            ' progress dialog.
            If ErrorLogger.Count > 0 Then
                Dim sMessage As String = String.Join(vbNewLine, ErrorLogger)
                ucProgress.MyDialogResult = MessageBoxResult.No
                ucProgress.Close()
                MsgBox(sMessage, MsgBoxStyle.OkOnly, "Warning")

            Else
                ucProgress.MyDialogResult = MessageBoxResult.OK
                ucProgress.Close()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Any message whose Process contains "EXPORT" (case-sensitive) cancels this export, including
    ''' the "FLO EXPORT" name set on the view model. The flags are set before the window closes so
    ''' the work loop and Worker_Completed both see the cancellation.
    ''' </summary>
    Private Sub HandleCancelTracking(ByVal msg As CancelProgressTracking)
        'tracking can come from multiple windows and dialogs, red flags should alert user
        ' that analysis is still working on the background
        If (msg.Process.Contains("EXPORT")) Then
            FinishedSuccessfully = False
            WorkerCancelled = True
            If Not ucProgress Is Nothing Then
                ucProgress.MyDialogResult = System.Windows.MessageBoxResult.No
                ucProgress.Close()
            End If
            If (Not worker Is Nothing) Then
                'tell worker to sleep
                Try
                    worker.CancelAsync()
                    ' Clearing the field makes the "worker IsNot Nothing" checks in
                    ' Worker_Completed and SaveOrderToFile fail, so nothing is saved.
                    ' GenerateExportDataset reads the worker through a local copy and stops on
                    ' WorkerCancelled.
                    worker = Nothing
                    System.GC.Collect()
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub
#End Region

End Class
