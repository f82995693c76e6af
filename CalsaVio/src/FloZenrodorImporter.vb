' Imports an order export XML file into the user's schedule database. StartBasedOnFormat picks the
' import route, ImportXMLFile asks for a file, and ImportOrder reads that file into a
' FloExportSet. ImportOrder then reads the schema version, upgrades older data in place through
' HandleOlderImports, validates the order and checks its product type before handing it to the V1
' or V2 insert pass. Each pass opens one OleDb connection and, for every line item, runs one or
' more parameterised INSERTs into the master schedule table chosen by product class. It then
' queues a refresh message on the UI dispatcher for each product class that received at least one
' row.
Imports CalsaVio.UserDataDataSet.TUMasterScheduleDataTable
Imports CalsaVio.UserDataDataSet.GRDMasterScheduleDataTable
Imports CalsaVio.UserDataDataSet.SLMasterScheduleDataTable
Imports System.Linq
Imports System.Text
Imports System.Windows
Imports System.Windows.Input
Imports Microsoft.Win32

Imports GalaSoft.MvvmLight.Messaging

''' <summary>
''' One instance can run many imports. Each ImportOrder call replaces Order, and the excluded-column
''' set is fixed at construction.
''' </summary>
Public Class FloZenrodorImporter

    ''' <summary>
    ''' StartBasedOnFormat stores this in upper case, so it holds values such as "LOCALXMLFILE"
    ''' rather than the caller's casing.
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

    ''' <summary>
    ''' ImportOrder replaces this with a fresh set on each call, so it holds the most recently read
    ''' file even when validation later rejects it.
    ''' </summary>
    Dim dsOrder As FloExportSet    'temp storage for order export file
    Public Property Order() As FloExportSet
        Get
            Return dsOrder
        End Get
        Set(ByVal value As FloExportSet)
            dsOrder = value
        End Set
    End Property

    ' Excluded columns should be compared using .ToUpper.
    Private hashExcludedColumns As New HashSet(Of String)

    ''' <summary>
    ''' An insert pass sets this to its open connection and clears it to Nothing after its Using
    ''' block, so outside a pass it is Nothing.
    ''' </summary>
    Private UserDbConn As OleDb.OleDbConnection

    ''' <summary>
    ''' Entries are upper case because lookups upper-case the column name first. The insert routines
    ''' append LineNumber themselves, so excluding it here keeps it from appearing twice in the
    ''' column list.
    ''' </summary>
    Public Sub New()
        hashExcludedColumns.Add("LINENUMBER")
        hashExcludedColumns.Add("DATEADDED")
    End Sub

    ''' <summary>
    ''' The format is matched case-insensitively, so "localXmlFile" reaches the LOCALXMLFILE branch.
    ''' A null or empty format does nothing at all, including leaving the cursor untouched.
    ''' </summary>
    Public Sub StartBasedOnFormat(ByVal sFormat As String, _
                                  Optional ByVal sFilePath As String = "")
        If Not String.IsNullOrEmpty(sFormat) Then
            SelectedFormat = sFormat.ToUpper
            Select Case SelectedFormat
                Case "LOCALXMLFILE"
                    'do a local file import 
                    ImportXMLFile()
                Case "REMOTE"
                    'do a remote server import
                Case Else
                    'other import methods may follow

            End Select
            ' The cursor override is cleared after every branch, recognised or not, so a wait
            ' cursor set during an import cannot remain.
            Mouse.OverrideCursor = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Shows an open-file dialog and imports the chosen file. Cancelling the dialog does nothing,
    ''' and any exception from the import is reported through HandleException after the cursor is
    ''' restored.
    ''' </summary>
    Public Sub ImportXMLFile()
        ' Nullable because the Microsoft.Win32 dialog's ShowDialog returns Boolean?.
        Dim bReadFile As Boolean?
        Dim dlgOpenFile As New OpenFileDialog
        Dim sExportFileFormat As String = MyExportManager.ExportFileFormat
        With dlgOpenFile
            .Title = "Select file to import"
            ' The filter is built from the export manager's extension. For example, an extension
            ' of ".xml" gives "Export Files(*.xml)|*.xml|All Files(*.*)|*.*".
            .Filter = String.Format("Export Files(*{0})|*{0}|All Files(*.*)|*.*", sExportFileFormat)
            ' The initial directory is set only when the export folder exists; otherwise the
            ' dialog falls back to its own default location.
            If IO.Directory.Exists(MyExportManager.ExportFolder) Then
                .InitialDirectory = MyExportManager.ExportFolder
            End If
            bReadFile = .ShowDialog
        End With
        ' A closed dialog yields True or False. Cancel gives False, so no import starts.
        If bReadFile.Value Then
            Try
                Mouse.OverrideCursor = Cursors.Wait
                Dim sFilePath As String = dlgOpenFile.FileName
                ImportOrder(sFilePath)
                Mouse.OverrideCursor = Nothing
            Catch ex As Exception
                ' The cursor is reset before reporting, so the error dialog is not shown under a
                ' wait cursor.
                Mouse.OverrideCursor = Nothing
                HandleException(ex, True, True, "")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Loads, upgrades, validates and inserts one export file. A path that does not exist returns
    ''' silently. Validation failures are shown in a message box, and exceptions are passed to
    ''' HandleException.
    ''' </summary>
    Public Sub ImportOrder(ByVal sFilePath As String)
        If IO.File.Exists(sFilePath) Then
            Try
                'read export file into dsOrder
                Dim dsTemp As DataSet = New DataSet
                ' A new set per call keeps rows from an earlier import out of this one.
                Order = New FloExportSet
                ' The file is read into an untyped DataSet first. The merge below then keeps only
                ' the tables and columns the typed FloExportSet defines, and
                ' MissingSchemaAction.Ignore drops any extra elements instead of widening the
                ' schema.
                dsTemp.ReadXml(sFilePath)
                ' Accepting changes before the merge makes the merged rows arrive as unchanged
                ' rather than added.
                dsTemp.AcceptChanges()
                Order.Merge(dsTemp, True, MissingSchemaAction.Ignore)

                Dim sError As String = ""
                ' The version is 0 when the file has no Version row, and 0 sends the order down
                ' the V1 path below.
                Dim decSchemaVersion As Decimal = GetOrderVersion(Order)
                ' This must run before ValidateOrder so that validation and the product-type check
                ' see upgraded model codes and moved duct values.
                HandleOlderImports(Order, decSchemaVersion)

                ' On failure, ValidateOrder fills sError by reference, and that text is shown in
                ' the cancellation message.
                If MyExportManager.ValidateOrder(Order, sError, True, False) Then
                    ' Versions below 2.0 use the V1 insert and all others use V2. For example, 0
                    ' or 1.5 go to V1, while 2.0 or 2.1 go to V2.
                    If gCurrentProject.ImportSetMatchesProductType(Order) Then
                        ' Choose insert method based on format version.
                        If decSchemaVersion < 2.0 Then
                            ' Version 1 format
                            InsertItemsIntoScheduleDB_V1(Order)
                        Else
                            ' Version 2 format
                            InsertItemsIntoScheduleDB_V2(Order)
                        End If
                    Else
                        gCurrentProject.ShowProductTypeWarningForImport()
                    End If
                Else
                    MsgBox("Import cancelled." & vbNewLine & _
                           "Error: " & sError, , "Error")
                End If
            Catch ex As Exception
                HandleException(ex, True, True, "ImportOrder()")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Returns 0 when the set is Nothing, has no tables or has no Version rows. It also returns 0
    ''' when reading or converting SchemaVersion throws, because the exception is swallowed.
    ''' </summary>
    Public Function GetOrderVersion(ByVal dsOrder As FloExportSet) As Decimal
        Dim decSchemaVersion As Decimal = 0
        Try
            ' Tables.Count is checked before touching the Version table, and the short-circuit
            ' AndAlso stops evaluation at the first failing test.
            If dsOrder IsNot Nothing AndAlso _
               dsOrder.Tables.Count > 0 AndAlso _
               dsOrder.Version.Rows.Count > 0 Then
                decSchemaVersion = _
                    SafeGetDbl(dsOrder.Version.Rows(0)("SchemaVersion"), 0)
            End If

        Catch ex As Exception
            ' Do nothing.
        End Try
        Return decSchemaVersion
    End Function

    ''' <summary>
    ''' Rewrites line item and item detail data in place so that older files match the current
    ''' format. The two blocks use different tests: the rename applies to every version below 2.1,
    ''' while the duct move applies only to exactly 2.0. A 2.0 file gets both changes, and a 1.5
    ''' file gets only the rename.
    ''' </summary>
    Private Sub HandleOlderImports(ByVal dsOrder As FloExportSet, _
                                   ByVal schVersion As Decimal)
        ' With no line items there is nothing to upgrade, and AcceptChanges is skipped.
        If dsOrder.FloLineItem.Rows.Count > 0 Then
            Dim blnChanges As Boolean = False

            ' Changes for version 2.1: 
            ' Renamed "EZTA+" to "EZTAPLUS".
            ' Renamed "EZTS+" to "EZTSPLUS".
            If schVersion < 2.1 Then
                For Each drFLO As DataRow In dsOrder.FloLineItem.Rows
                    ' Only ModelCode is read. FloModel is overwritten whatever its previous value
                    ' was.
                    Dim sFloModel As String = SafeGet(drFLO.Item("ModelCode"), "")
                    If sFloModel = "EZTA+" Then
                        drFLO.Item("FloModel") = "EZTAPLUS"
                        drFLO.Item("ModelCode") = "EZTAPLUS"
                        blnChanges = True
                    ElseIf sFloModel = "EZTS+" Then
                        drFLO.Item("FloModel") = "EZTSPLUS"
                        drFLO.Item("ModelCode") = "EZTSPLUS"
                        blnChanges = True
                    End If
                Next
            End If

            ' Changes for version 2.0: 
            ' Data movement for single duct units. (MainDuct -> InletDuct)
            If schVersion = 2.0 Then
                ' Collects the Ids of line items whose model code resolves to a valid product of
                ' type SINGLEDUCT. Only those items have their item detail rows edited in the
                ' second loop.
                Dim lstSingleDuctDravatras As New List(Of Integer)
                For Each drFLO As DataRow In dsOrder.FloLineItem.Rows
                    Dim sZenrodorModel As String = SafeGet(drFLO.Item("ModelCode"), "")
                    Dim objProduct As ProductInformation = _
                        MyModelManager.FindProductByZenrodorModelCode(sZenrodorModel)
                    If objProduct.Valid Then
                        If objProduct.ModelType = "SINGLEDUCT" Then
                            lstSingleDuctDravatras.Add(CInt(drFLO.Item("Id")))
                        End If
                    End If
                Next

                For Each iLineId As Integer In lstSingleDuctDravatras
                    Dim strMainDuct As String = String.Empty
                    ' Item detail rows belong to a line item through FID = line item Id, and
                    ' OptName names the option.
                    Dim drMainDuct As DataRow = SafeGetRow(dsOrder.ItemDetail, _
                                                          "[FID]=" & iLineId & " AND [OptName]='UNITSIZE'")
                    Dim drIntakeDuct As DataRow = SafeGetRow(dsOrder.ItemDetail, _
                                                             "[FID]=" & iLineId & " AND [OptName]='INLETSIZE'")

                    ' strMainDuct stays empty when there is no UNITSIZE row, which keeps the move
                    ' below from running.
                    If drMainDuct IsNot Nothing Then
                        strMainDuct = SafeGet(drMainDuct.Item("OptValue"), "").Substring(0)
                    End If

                    ' Save the main duct size into the inlet model field if and only if
                    ' - there's a main duct and inlet duct field
                    ' - the main duct variable is populated
                    If Not String.IsNullOrEmpty(strMainDuct) AndAlso _
                       drIntakeDuct IsNot Nothing Then
                        ' Moves the value rather than copying it. For example, UNITSIZE "8" and
                        ' INLETSIZE "6" become UNITSIZE "" and INLETSIZE "8". drMainDuct is
                        ' non-null here because strMainDuct can only be non-empty when that row
                        ' was found.
                        drIntakeDuct("OptValue") = strMainDuct
                        drMainDuct("OptValue") = String.Empty
                        blnChanges = True
                    End If
                Next
            End If

            If blnChanges Then
                ' Accepting the edits returns the rows to the unchanged state, as they were after
                ' loading. This runs only when some row was actually changed.
                dsOrder.AcceptChanges()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Inserts every line item of a pre-2.0 order, reading values straight from the line item row.
    ''' It refreshes the affected schedules afterwards only if at least one insert succeeded.
    ''' </summary>
    Private Sub InsertItemsIntoScheduleDB_V1(ByVal dsOrder As FloExportSet)
        Dim dtFLO As DataTable = dsOrder.FloLineItem
        Dim rows As DataRowCollection = dtFLO.Rows
        ' Holds each product class that received at least one successful insert.
        ' UpdateScheduleDatagrid uses it to decide which schedules to refresh.
        Dim setUpdateSchedules As New HashSet(Of String)
        ' Counts successful inserts, and the refresh runs only when the count is above zero.
        Dim iTempLineNumber As Integer = 0
        ' One connection serves the whole pass, and Using disposes it even when the loop ends
        ' early.
        Using UserDbConn As New OleDb.OleDbConnection(My.Settings.UserDataConnectionString)
            Try
                ' The local Using variable shadows the field, so Me. is needed to store the
                ' connection on the instance.
                Me.UserDbConn = UserDbConn
                UserDbConn.Open()
                For Each dr As DataRow In rows
                    Dim iSpecQty As Integer
                    Dim iQty As Integer
                    Dim iQtyExpanded As Integer = 0
                    Dim objProduct As New ProductInformation

                    objProduct.FamilyCode = SafeGet(dr("FamilyCode"), "")
                    objProduct.ZenrodorModelCode = SafeGet(dr("ModelCode"), "")
                    objProduct.ProductClass = SafeGet(dr("ProductClass"), "")
                    ' When the export row carries no product class, it is derived from the model
                    ' code. The class decides the target table, so an unresolved class yields no
                    ' usable table.
                    If objProduct.ProductClass = "" Then
                        objProduct.ProductClass = MyModelManager.GetProductClassFromZenrodorModel(objProduct.ZenrodorModelCode)
                    End If
                    objProduct.FloModelCode = SafeGet(dr("FloModel"), "")
                    ' When FloModel is empty, it is derived from the model code together with
                    ' UnitApplication.
                    If objProduct.FloModelCode = "" Then
                        objProduct.FloModelCode = _
                            MyModelManager.GetFloModelFromZenrodorModel(objProduct.ZenrodorModelCode, _
                                                                      SafeGet(dr("UnitApplication"), ""))
                    End If
                    iSpecQty = SafeGetInt(dr("SpecQty"), 0)
                    ' Expansion example: SpecQty 3 with Qty 1 gives three inserts, each with Qty
                    ' "1". SpecQty 2 with Qty 2 gives one insert carrying Qty 2. A SpecQty of 0 or
                    ' 1 gives one insert.
                    iQty = SafeGetInt(dr("Qty"), 0)

                    'If SpecQty>1 and <> Qty, add SpecQty number of intensities
                    'Note UnitApplication doesn't come through from FLO (bug), won't be able to check TermPrimaries
                    If iSpecQty > 1 AndAlso iSpecQty <> iQty Then
                        iQtyExpanded = iSpecQty
                    Else
                        iQtyExpanded = 1
                    End If

                    ' Each pass through this loop takes a fresh line number inside the row insert.
                    For j As Integer = 1 To iQtyExpanded
                        ' A failed insert is not counted, and the loop moves on to the next copy
                        ' or row.
                        If InsertRowIntoDB_v1(UserDbConn, dr, objProduct.ProductClass, _
                                           objProduct.ZenrodorModelCode, iQtyExpanded) Then
                            iTempLineNumber += 1
                            If Not setUpdateSchedules.Contains(objProduct.ProductClass) Then
                                setUpdateSchedules.Add(objProduct.ProductClass)
                            End If
                        End If
                    Next
                Next
            Catch ex As Exception

            End Try
        End Using
        ' An exception in the pass stops the remaining rows but is caught inside the Using.
        ' Execution therefore still reaches here and refreshes schedules for the rows already
        ' inserted.
        Me.UserDbConn = Nothing

        ' Refresh the schedule.
        If iTempLineNumber > 0 Then
            UpdateScheduleDatagrid(setUpdateSchedules)
        End If
    End Sub


    ''' <summary>
    ''' Same flow as the V1 pass, but it passes the whole dataset and the line item Id. Field values
    ''' can then come from item detail rows as well as from the line item itself.
    ''' </summary>
    Private Sub InsertItemsIntoScheduleDB_V2(ByVal dsOrder As FloExportSet)
        'NOTE: 
        'FLO line items insert one record per spec qty
        'Example: #1 pri+sec with spec qty 2 = two inserts
        'Example: #1 pri only with spec qty 3, spec qty 2 = three inserts

        Dim dtFLO As DataTable = dsOrder.FloLineItem
        Dim rows As DataRowCollection = dtFLO.Rows
        Dim setUpdateSchedules As New HashSet(Of String)
        Dim iTempLineNumber As Integer = 0
        Using UserDbConn As New OleDb.OleDbConnection(My.Settings.UserDataConnectionString)
            Try
                Me.UserDbConn = UserDbConn
                UserDbConn.Open()
                For Each dr As DataRow In rows
                    Dim iSpecQty As Integer
                    Dim iQty As Integer
                    Dim iQtyExpanded As Integer = 0

                    Dim objProduct As New ProductInformation
                    objProduct.FamilyCode = SafeGet(dr("FamilyCode"), "")
                    objProduct.ZenrodorModelCode = SafeGet(dr("ModelCode"), "")
                    objProduct.ProductClass = SafeGet(dr("ProductClass"), "")
                    If objProduct.ProductClass = "" Then
                        objProduct.ProductClass = MyModelManager.GetProductClassFromZenrodorModel(objProduct.ZenrodorModelCode)
                    End If
                    objProduct.FloModelCode = SafeGet(dr("FloModel"), "")
                    If objProduct.FloModelCode = "" Then
                        objProduct.FloModelCode = _
                            MyModelManager.GetFloModelFromZenrodorModel(objProduct.ZenrodorModelCode, _
                                                                      SafeGet(dr("UnitApplication"), ""))
                    End If
                    iSpecQty = SafeGetInt(dr("SpecQty"), 0)
                    iQty = SafeGetInt(dr("Qty"), 0)
                    ' When Id is missing it becomes 0, which matches no line item, so every
                    ' looked-up value comes back empty.
                    Dim iLineId As Integer = SafeGetInt(dr("Id"), 0)

                    'If SpecQty>1 and <> Qty, add SpecQty number of intensities
                    'Note UnitApplication doesn't come through from FLO (bug), won't be able to check TermPrimaries
                    If iSpecQty > 1 AndAlso iSpecQty <> iQty Then
                        iQtyExpanded = iSpecQty
                    Else
                        iQtyExpanded = 1
                    End If

                    For j As Integer = 1 To iQtyExpanded
                        ' iQtyExpanded is passed so the row insert can force Qty to "1" on
                        ' expanded copies.
                        If InsertRowIntoDB_v2(UserDbConn, dsOrder, iLineId, _
                                              objProduct, _
                                              iQtyExpanded) Then
                            iTempLineNumber += 1

                            If Not setUpdateSchedules.Contains(objProduct.ProductClass) Then
                                setUpdateSchedules.Add(objProduct.ProductClass)
                            End If
                        End If
                    Next
                Next
            Catch ex As Exception

            End Try
        End Using
        Me.UserDbConn = Nothing

        ' Refresh the schedule.
        If iTempLineNumber > 0 Then
            UpdateScheduleDatagrid(setUpdateSchedules)
        End If
    End Sub

    ''' <summary>
    ''' Builds and runs one INSERT for a line item, using the schedule column mapping rows for this
    ''' class and model. Returns True only when mapping rows exist and the command executes. It
    ''' returns False when no mapping exists or any step throws.
    ''' </summary>
    Private Function InsertRowIntoDB_v1(ByVal cn As OleDb.OleDbConnection,
                                        ByVal drFLO As DataRow,
                                        ByVal sProductClass As String,
                                        ByVal sModelCode As String,
                                        ByVal iQtyExpanded As Integer) As Boolean
        'get IM column list for ScheduleColumn
        Dim rowsSchCols() As DataRow = MyExportManager.GetAnFloFieldRows("ScheduleColumn", sProductClass, sModelCode)

        Dim sTable As String = ""
        Dim sSql As String
        Dim sbColumns As New StringBuilder
        Dim sbValues As New StringBuilder

        ' GR and DF share the GRD table. Any other class leaves sTable empty and takes no family
        ' line number.
        If sProductClass = "TU" Then
            sTable = "TUMasterSchedule"
        ElseIf sProductClass = "GR" OrElse sProductClass = "DF" Then
            sTable = "GRDMasterSchedule"
        ElseIf sProductClass = "SL" Then
            sTable = "SLMasterSchedule"
        End If

        If Not rowsSchCols Is Nothing AndAlso rowsSchCols.Length > 0 Then
            Try
                'loop through attached dgv rows (i.e. columns), inserting 
                Dim sIMCol, sDataType, sFloField, sFloValue As String
                Dim lstStringValues As New List(Of String)
                sbColumns.Append("INSERT INTO " & sTable & " (")
                sbValues.Append(" VALUES (")
                ' Each mapping row pairs a schedule column with the line item field that supplies
                ' its value.
                For i As Integer = 0 To rowsSchCols.Count - 1
                    sFloValue = ""
                    sIMCol = SafeGet(rowsSchCols(i), "ScheduleColumn")
                    sDataType = SafeGet(rowsSchCols(i), "DataType").ToUpper
                    sFloField = SafeGet(rowsSchCols(i), "FloLIField")
                    Dim sSpecifierLIField As String = SafeGet(rowsSchCols(i), "SpecifierLIField")
                    If sFloField <> "" Then
                        'NOTE QTY EXPANSIONS
                        Dim sFloFieldVal As String = sFloField
                        ' Expanded copies each stand for one unit, so their Qty is forced to "1"
                        ' instead of the exported total.
                        If sFloField = "Qty" AndAlso iQtyExpanded > 1 Then
                            sFloValue = "1"
                        Else
                            sFloValue = SafeGet(drFLO, sFloFieldVal)
                        End If
                    End If

                    ' A column is included only when it is mapped, its value is non-empty and it
                    ' is not excluded. Empty values are left out of the statement entirely.
                    If sIMCol <> "" AndAlso sFloValue <> "" AndAlso Not Me.hashExcludedColumns.Contains(sIMCol.ToUpper) Then
                        sbColumns.Append(sIMCol & ", ")
                        ' OleDb binds "?" placeholders by position, so lstStringValues must stay
                        ' in the same order as the columns appended here.
                        sbValues.Append("?")
                        lstStringValues.Add(sFloValue)
                        sbValues.Append(", ")
                    End If
                Next

                Dim iLineNumber As Integer = 0
                If sProductClass = "TU" Then
                    iLineNumber = _
                        gCurrentProject.GetNextLineNumber(gCurrentProject.TerminalFamily)
                ElseIf sProductClass = "GR" OrElse sProductClass = "DF" Then
                    iLineNumber = _
                        gCurrentProject.GetNextLineNumber(gCurrentProject.GRDFamily)
                ElseIf sProductClass = "SL" Then
                    iLineNumber = _
                        gCurrentProject.GetNextLineNumber(gCurrentProject.SLFamily)
                End If
                ' The trailing ", " left by the loop joins onto these two columns, for example
                ' "INSERT INTO TUMasterSchedule (Tag, Qty,  ProjectID, LineNumber) VALUES (?, ?,
                ' 12, 5)". ProjectID and the line number are written as literals, not parameters.
                sbColumns.Append(" ProjectID, LineNumber")
                sbValues.Append(gCurrentProject.ProjectID & ", " & _
                                iLineNumber)

                sSql = sbColumns.ToString & ")" & sbValues.ToString & ")"
                Dim cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand(sSql, cn)
                For Each sValue As String In lstStringValues
                    ' Every value is bound as a string, and conversion to the column types is left
                    ' to the provider.
                    cmd.Parameters.AddWithValue("?", sValue)
                Next
                cmd.ExecuteNonQuery()

                ' The new line number is recorded only after ExecuteNonQuery succeeds. A failing
                ' insert returns through the Catch before reaching this point.
                If sProductClass = "TU" Then
                    gCurrentProject.LineNumberTU = iLineNumber
                ElseIf sProductClass = "GR" OrElse sProductClass = "DF" Then
                    gCurrentProject.LineNumberGRD = iLineNumber
                ElseIf sProductClass = "SL" Then
                    gCurrentProject.LineNumberSL = iLineNumber
                End If
            Catch ex As Exception
                Return False
            End Try

            Return True
        End If
        Return False

    End Function

    ''' <summary>
    ''' A column passes only when its name and value are non-empty, it is not excluded and the
    ''' schema table dt has it. The plain DataTable used for an unknown class has no columns, so
    ''' every column is rejected.
    ''' </summary>
    Private Function CanInsertColumn(ByVal sColumnName As String,
                                     ByVal sFieldValue As String,
                                     ByVal dt As DataTable) As Boolean
        If String.IsNullOrEmpty(sColumnName) OrElse _
           String.IsNullOrEmpty(sFieldValue) Then
            Return False
        ElseIf Me.hashExcludedColumns.Contains(sColumnName.ToUpper) Then
            Return False
        ElseIf dt.Columns.Contains(sColumnName) Then
            Return True
        End If

        Return False
    End Function

    ' Transcription from FLO to DB using the new design.
    Private Function InsertRowIntoDB_v2(ByVal cn As OleDb.OleDbConnection,
                                        ByVal dsOrder As FloExportSet,
                                        ByVal LineItemID As Integer,
                                        ByVal product As ProductInformation,
                                        ByVal iQtyExpanded As Integer) As Boolean
        ' Get "item detail"-level fields for the schedule.
        Dim dtImportColumns As DataTable = _
            MyExportManager.GetCombinedItemDetailFields("ScheduleColumn", product.ProductClass, _
                                                        product.ZenrodorModelCode)

        Dim sTable As String = ""
        Dim sSQL As String
        Dim sbColumns As New StringBuilder
        Dim sbValues As New StringBuilder
        ' Only the schema of this table is used, to check that a mapped column exists in the
        ' target master table.
        Dim dtFilter As New DataTable

        If product.ProductClass = "TU" Then
            sTable = "TUMasterSchedule"
            dtFilter = New UserDataDataSet.TUMasterScheduleDataTable
        ElseIf product.ProductClass = "GR" OrElse product.ProductClass = "DF" Then
            sTable = "GRDMasterSchedule"
            dtFilter = New UserDataDataSet.GRDMasterScheduleDataTable
        ElseIf product.ProductClass = "SL" Then
            sTable = "SLMasterSchedule"
            dtFilter = New UserDataDataSet.SLMasterScheduleDataTable
        End If

        ' With no mapping rows, no statement is built and the method returns False.
        If dtImportColumns.Rows.Count > 0 Then
            Try
                'loop through attached dgv rows (i.e. columns), inserting 
                Dim sIMCol, sDataType, sFloField, sFloValue As String
                Dim lstStringValues As New List(Of String)
                sbColumns.Append("INSERT INTO " & sTable & " (")
                sbValues.Append(" VALUES (")
                For i As Integer = 0 To dtImportColumns.Rows.Count - 1
                    sIMCol = ""
                    sFloValue = ""
                    sFloField = ""

                    sIMCol = SafeGet(dtImportColumns.Rows(i), "ScheduleColumn")
                    sDataType = SafeGet(dtImportColumns.Rows(i), "DataType").ToUpper
                    sFloField = SafeGet(dtImportColumns.Rows(i), "FloLIField")
                    Dim sSpecifierLIField As String = SafeGet(dtImportColumns.Rows(i), _
                                                              "SpecifierLIField")
                    ' Fields without a line item mapping keep an empty value and are therefore
                    ' skipped by CanInsertColumn.
                    If sFloField <> "" Then
                        'NOTE QTY EXPANSIONS
                        'NOTE REMOVE THIS IF BLOCK IF WE WANT THE MASTER SCHEDULE TO BE DEFAULT IN FLO QUANTITIES (1)
                        If sFloField = "Qty" AndAlso iQtyExpanded > 1 Then
                            sFloValue = "1"
                        Else
                            ' The value may come from the line item row or from its item detail
                            ' rows, depending on which mapping table lists the field.
                            sFloValue = GetLineItemValue(dsOrder, LineItemID, sFloField)
                        End If
                    End If

                    ' Unlike V1, this also drops mapped columns that the target master table's
                    ' typed schema does not contain.
                    If CanInsertColumn(sIMCol, sFloValue, dtFilter) Then
                        sbColumns.Append(sIMCol & ", ")
                        sbValues.Append("?")
                        lstStringValues.Add(sFloValue)
                        sbValues.Append(", ")
                    End If
                Next

                Dim iLineNumber As Integer = 0
                If product.ProductClass = "TU" Then
                    iLineNumber = _
                        gCurrentProject.GetNextLineNumber(gCurrentProject.TerminalFamily)
                ElseIf product.ProductClass = "GR" OrElse product.ProductClass = "DF" Then
                    iLineNumber = _
                        gCurrentProject.GetNextLineNumber(gCurrentProject.GRDFamily)
                ElseIf product.ProductClass = "SL" Then
                    iLineNumber = _
                        gCurrentProject.GetNextLineNumber(gCurrentProject.SLFamily)
                End If
                sbColumns.Append(" ProjectID, LineNumber")
                sbValues.Append(gCurrentProject.ProjectID & ", " & _
                                iLineNumber)

                sSQL = sbColumns.ToString & ")" & sbValues.ToString & ")"
                Dim cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand(sSQL, cn)
                For Each sValue As String In lstStringValues
                    cmd.Parameters.AddWithValue("?", sValue)
                Next
                cmd.ExecuteNonQuery()

                If product.ProductClass = "TU" Then
                    gCurrentProject.LineNumberTU = iLineNumber
                ElseIf product.ProductClass = "GR" OrElse product.ProductClass = "DF" Then
                    gCurrentProject.LineNumberGRD = iLineNumber
                ElseIf product.ProductClass = "SL" Then
                    gCurrentProject.LineNumberSL = iLineNumber
                End If
            Catch ex As Exception
                Return False
            End Try

            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Looks FloField up in both mapping tables and returns its value, or an empty string when no
    ''' mapping or row matches. A field listed in both gets the item detail value, because that
    ''' lookup runs second and overwrites sValue.
    ''' </summary>
    Private Function GetLineItemValue(ByVal dsOrder As FloExportSet,
                                      ByVal LineItemID As Integer,
                                      ByVal FloField As String) As String
        Dim sValue As String = String.Empty
        Dim sRowFilter As String
        Dim drLineItem As DataRow

        If ExportColumnBelongsToTable("FloItemFields", FloField) Then
            ' For example, LineItemID 7 gives "[Id] = 7", selecting the line item row.
            sRowFilter = String.Format("[Id] = {0}", LineItemID)
            drLineItem = SafeGetRow(dsOrder.FloLineItem, sRowFilter)
            If drLineItem IsNot Nothing Then
                sValue = SafeGet(drLineItem.Item(FloField), "")
            End If
        End If

        If ExportColumnBelongsToTable("FloItemDetailFields", FloField) Then
            ' Item detail rows store the field name in OptName and its value in OptValue. For
            ' example, FID 7 and field "INLETSIZE" select that option's row.
            sRowFilter = String.Format("[FID] = {0} AND [OptName] = '{1}'",
                                       LineItemID, FloField)
            drLineItem = SafeGetRow(dsOrder.ItemDetail, sRowFilter)
            If drLineItem IsNot Nothing Then
                sValue = SafeGet(drLineItem.Item("OptValue"), "")
            End If
        End If

        Return sValue
    End Function

    ''' <summary>
    ''' True when dsAllTables has sTable and at least one of its rows has FloLIField equal to
    ''' sColumn. The column name is quoted inside the filter expression.
    ''' </summary>
    Private Function ExportColumnBelongsToTable(ByVal sTable As String,
                                                ByVal sColumn As String) As Boolean
        If MyExportManager.dsAllTables.Tables.Contains(sTable) AndAlso _
           SafeGetRows(MyExportManager.dsAllTables.Tables(sTable),
                       String.Format("[FloLIField] ='{0}'", sColumn)).Length > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Each refresh sends its message type through the default MVVM Light messenger, and any
    ''' recipient registered for that type receives it.
    ''' </summary>
    Public Sub RefreshGRDSchedule()
        Dim update As New GRDScheduleUpdateMessage
        Messenger.Default.Send(Of GRDScheduleUpdateMessage)(update)
    End Sub

    Public Sub RefreshTUSchedule()
        Dim update As New TUScheduleUpdateMessage
        Messenger.Default.Send(Of TUScheduleUpdateMessage)(update)
    End Sub

    Public Sub RefreshSLSchedule()
        Dim update As New SLScheduleUpdateMessage
        Messenger.Default.Send(Of SLScheduleUpdateMessage)(update)
    End Sub

    ''' <summary>
    ''' Refreshes are queued on the application dispatcher at Background priority, so they run on
    ''' the UI thread after current work. GR and DF both map to the GRD refresh, so a set holding
    ''' both queues it twice.
    ''' </summary>
    Private Sub UpdateScheduleDatagrid(ByVal setUpdateSchedules As HashSet(Of String))
        ' Use the UI thread
        For Each sSchedule As String In setUpdateSchedules
            If sSchedule = "TU" Then
                Application.Current.Dispatcher.BeginInvoke(Windows.Threading.DispatcherPriority.Background,
                             New Action(AddressOf RefreshTUSchedule))

            ElseIf sSchedule = "DF" OrElse sSchedule = "GR" Then
                Application.Current.Dispatcher.BeginInvoke(Windows.Threading.DispatcherPriority.Background,
                             New Action(AddressOf RefreshGRDSchedule))

            ElseIf sSchedule = "SL" Then
                Application.Current.Dispatcher.BeginInvoke(Windows.Threading.DispatcherPriority.Background,
                             New Action(AddressOf RefreshSLSchedule))
            End If
        Next
    End Sub

End Class
